Partial Class FormSynchronize2
    Inherits Telerik.WinControls.UI.RadForm

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.DBTree1 = New Telerik.WinControls.UI.RadTreeView()
        Me.lblDB1 = New System.Windows.Forms.Label()
        Me.lblDB2 = New System.Windows.Forms.Label()
        Me.lblImportDef = New System.Windows.Forms.Label()
        Me.DBTree2 = New Telerik.WinControls.UI.RadTreeView()
        Me.lblSearch = New System.Windows.Forms.Label()
        Me.RadSplitContainer = New Telerik.WinControls.UI.RadSplitContainer()
        Me.SplitPanel1 = New Telerik.WinControls.UI.SplitPanel()
        Me.SplitPanel2 = New Telerik.WinControls.UI.SplitPanel()
        Me.PropertyGrid1 = New Telerik.WinControls.UI.RadPropertyGrid()
        Me.SplitPanel3 = New Telerik.WinControls.UI.SplitPanel()
        Me.SplitPanel4 = New Telerik.WinControls.UI.SplitPanel()
        Me.PropertyGrid2 = New Telerik.WinControls.UI.RadPropertyGrid()
        Me.ActiveFilter = New System.Windows.Forms.CheckBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.lblNewData = New System.Windows.Forms.Label()
        Me.lblModifiedData = New System.Windows.Forms.Label()
        Me.lblDeletedData = New System.Windows.Forms.Label()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.bSynchronize = New Telerik.WinControls.UI.RadButton()
        Me.bExit = New Telerik.WinControls.UI.RadButton()
        Me.bSearch = New Telerik.WinControls.UI.RadButton()
        Me.lblDB2A = New System.Windows.Forms.Label()
        Me.lblDB1A = New System.Windows.Forms.Label()
        Me.CompareUsingProjectNo = New System.Windows.Forms.CheckBox()
        Me.CheckOverwriteIfNull = New System.Windows.Forms.CheckBox()
        Me.CheckAllowInserts = New System.Windows.Forms.CheckBox()
        Me.CheckAllowUpdates = New System.Windows.Forms.CheckBox()
        Me.RadPageView = New Telerik.WinControls.UI.RadPageView()
        Me.DataPage = New Telerik.WinControls.UI.RadPageViewPage()
        Me.LogPage = New Telerik.WinControls.UI.RadPageViewPage()
        Me.WebBrowser = New System.Windows.Forms.WebBrowser()
        Me.DataOwnerList = New System.Windows.Forms.ComboBox()
        Me.LblDataOwnerList = New System.Windows.Forms.Label()
        Me.CheckActivePointsOnly = New System.Windows.Forms.CheckBox()
        Me.CheckActiveSamplesOnly = New System.Windows.Forms.CheckBox()
        Me.CheckIncludeDocuments = New System.Windows.Forms.CheckBox()
        Me.CheckIncludeAnalysisSamples = New System.Windows.Forms.CheckBox()
        Me.CheckIncludeWaterLevels = New System.Windows.Forms.CheckBox()
        Me.CheckPointsOnly = New System.Windows.Forms.CheckBox()
        Me.CheckUpdateCoordinatesOnly = New System.Windows.Forms.CheckBox()
        Me.DBName2 = New Telerik.WinControls.UI.RadDropDownList()
        Me.DBName1 = New Telerik.WinControls.UI.RadDropDownList()
        Me.RunMode = New Telerik.WinControls.UI.RadDropDownList()
        Me.SearchText = New Telerik.WinControls.UI.RadTextBox()
        Me.ProjectList = New Telerik.WinControls.UI.RadDropDownList()
        Me.LblProject = New System.Windows.Forms.Label()
        Me.SearchUsingCoordinates = New System.Windows.Forms.CheckBox()
        Me.CheckSaveJupiterkeys = New System.Windows.Forms.CheckBox()
        CType(Me.DBTree1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DBTree2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RadSplitContainer, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.RadSplitContainer.SuspendLayout()
        CType(Me.SplitPanel1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitPanel1.SuspendLayout()
        CType(Me.SplitPanel2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitPanel2.SuspendLayout()
        CType(Me.PropertyGrid1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SplitPanel3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitPanel3.SuspendLayout()
        CType(Me.SplitPanel4, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitPanel4.SuspendLayout()
        CType(Me.PropertyGrid2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bSynchronize, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bExit, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bSearch, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RadPageView, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.RadPageView.SuspendLayout()
        Me.DataPage.SuspendLayout()
        Me.LogPage.SuspendLayout()
        CType(Me.DBName2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DBName1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RunMode, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SearchText, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ProjectList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        'DBTree1
        Me.DBTree1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DBTree1.Location = New System.Drawing.Point(0, 0)
        Me.DBTree1.Name = "DBTree1"
        Me.DBTree1.Size = New System.Drawing.Size(205, 635)
        Me.DBTree1.SpacingBetweenNodes = -1
        Me.DBTree1.TabIndex = 70
        'lblDB1
        Me.lblDB1.Location = New System.Drawing.Point(10, 42)
        Me.lblDB1.Name = "lblDB1"
        Me.lblDB1.Size = New System.Drawing.Size(171, 18)
        Me.lblDB1.TabIndex = 216
        Me.lblDB1.Text = "Database 1 (Fra) :"
        'lblDB2
        Me.lblDB2.Location = New System.Drawing.Point(10, 68)
        Me.lblDB2.Name = "lblDB2"
        Me.lblDB2.Size = New System.Drawing.Size(171, 18)
        Me.lblDB2.TabIndex = 204
        Me.lblDB2.Text = "Database 2 (Til) :"
        'lblImportDef
        Me.lblImportDef.Location = New System.Drawing.Point(10, 15)
        Me.lblImportDef.Name = "lblImportDef"
        Me.lblImportDef.Size = New System.Drawing.Size(100, 18)
        Me.lblImportDef.TabIndex = 202
        Me.lblImportDef.Text = "Overførelse:"
        'DBTree2
        Me.DBTree2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DBTree2.Location = New System.Drawing.Point(0, 0)
        Me.DBTree2.Name = "DBTree2"
        Me.DBTree2.Size = New System.Drawing.Size(205, 635)
        Me.DBTree2.SpacingBetweenNodes = -1
        Me.DBTree2.TabIndex = 217
        'lblSearch
        Me.lblSearch.Location = New System.Drawing.Point(10, 120)
        Me.lblSearch.Name = "lblSearch"
        Me.lblSearch.Size = New System.Drawing.Size(248, 21)
        Me.lblSearch.TabIndex = 224
        Me.lblSearch.Text = "Søgestreng: (Jokertegn = %)"
        'RadSplitContainer
        Me.RadSplitContainer.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.RadSplitContainer.Controls.Add(Me.SplitPanel1)
        Me.RadSplitContainer.Controls.Add(Me.SplitPanel2)
        Me.RadSplitContainer.Controls.Add(Me.SplitPanel3)
        Me.RadSplitContainer.Controls.Add(Me.SplitPanel4)
        Me.RadSplitContainer.Location = New System.Drawing.Point(0, 23)
        Me.RadSplitContainer.Name = "RadSplitContainer"
        Me.RadSplitContainer.RootElement.MinSize = New System.Drawing.Size(0, 0)
        Me.RadSplitContainer.Size = New System.Drawing.Size(832, 635)
        Me.RadSplitContainer.TabIndex = 226
        Me.RadSplitContainer.TabStop = False
        'SplitPanel1
        Me.SplitPanel1.Controls.Add(Me.DBTree1)
        Me.SplitPanel1.Location = New System.Drawing.Point(0, 0)
        Me.SplitPanel1.Name = "SplitPanel1"
        Me.SplitPanel1.RootElement.MinSize = New System.Drawing.Size(0, 0)
        Me.SplitPanel1.Size = New System.Drawing.Size(205, 635)
        Me.SplitPanel1.SizeInfo.AutoSizeScale = New System.Drawing.SizeF(-0.000310559F, 0!)
        Me.SplitPanel1.TabIndex = 0
        Me.SplitPanel1.TabStop = False
        Me.SplitPanel1.Text = "SplitPanel1"
        'SplitPanel2
        Me.SplitPanel2.Controls.Add(Me.PropertyGrid1)
        Me.SplitPanel2.Location = New System.Drawing.Point(209, 0)
        Me.SplitPanel2.Name = "SplitPanel2"
        Me.SplitPanel2.RootElement.MinSize = New System.Drawing.Size(0, 0)
        Me.SplitPanel2.Size = New System.Drawing.Size(205, 635)
        Me.SplitPanel2.SizeInfo.AutoSizeScale = New System.Drawing.SizeF(-0.0003105551F, 0!)
        Me.SplitPanel2.TabIndex = 1
        Me.SplitPanel2.TabStop = False
        Me.SplitPanel2.Text = "SplitPanel2"
        'PropertyGrid1
        Me.PropertyGrid1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PropertyGrid1.EnableFiltering = False
        Me.PropertyGrid1.EnableSorting = False
        Me.PropertyGrid1.HelpBarHeight = 40.0!
        Me.PropertyGrid1.ItemHeight = 20
        Me.PropertyGrid1.Location = New System.Drawing.Point(0, 0)
        Me.PropertyGrid1.Name = "PropertyGrid1"
        Me.PropertyGrid1.ReadOnly = True
        Me.PropertyGrid1.Size = New System.Drawing.Size(205, 635)
        Me.PropertyGrid1.TabIndex = 5
        'SplitPanel3
        Me.SplitPanel3.Controls.Add(Me.DBTree2)
        Me.SplitPanel3.Location = New System.Drawing.Point(418, 0)
        Me.SplitPanel3.Name = "SplitPanel3"
        Me.SplitPanel3.RootElement.MinSize = New System.Drawing.Size(0, 0)
        Me.SplitPanel3.Size = New System.Drawing.Size(205, 635)
        Me.SplitPanel3.SizeInfo.AutoSizeScale = New System.Drawing.SizeF(-0.0003105551F, 0!)
        Me.SplitPanel3.TabIndex = 2
        Me.SplitPanel3.TabStop = False
        Me.SplitPanel3.Text = "SplitPanel3"
        'SplitPanel4
        Me.SplitPanel4.Controls.Add(Me.PropertyGrid2)
        Me.SplitPanel4.Location = New System.Drawing.Point(627, 0)
        Me.SplitPanel4.Name = "SplitPanel4"
        Me.SplitPanel4.RootElement.MinSize = New System.Drawing.Size(0, 0)
        Me.SplitPanel4.Size = New System.Drawing.Size(205, 635)
        Me.SplitPanel4.SizeInfo.AutoSizeScale = New System.Drawing.SizeF(0.000931677F, 0!)
        Me.SplitPanel4.TabIndex = 3
        Me.SplitPanel4.TabStop = False
        Me.SplitPanel4.Text = "SplitPanel4"
        'PropertyGrid2
        Me.PropertyGrid2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PropertyGrid2.EnableFiltering = False
        Me.PropertyGrid2.EnableSorting = False
        Me.PropertyGrid2.HelpBarHeight = 40.0!
        Me.PropertyGrid2.ItemHeight = 20
        Me.PropertyGrid2.Location = New System.Drawing.Point(0, 0)
        Me.PropertyGrid2.Name = "PropertyGrid2"
        Me.PropertyGrid2.ReadOnly = True
        Me.PropertyGrid2.Size = New System.Drawing.Size(205, 635)
        Me.PropertyGrid2.TabIndex = 4
        'ActiveFilter
        Me.ActiveFilter.AutoSize = True
        Me.ActiveFilter.Location = New System.Drawing.Point(12, 221)
        Me.ActiveFilter.Name = "ActiveFilter"
        Me.ActiveFilter.Size = New System.Drawing.Size(198, 17)
        Me.ActiveFilter.TabIndex = 229
        Me.ActiveFilter.Text = "Only show new or updated data?"
        Me.ActiveFilter.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.ActiveFilter.UseVisualStyleBackColor = True
        Me.ActiveFilter.Visible = False
        'Panel1
        Me.Panel1.BackColor = System.Drawing.Color.LimeGreen
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.ForeColor = System.Drawing.Color.Black
        Me.Panel1.Location = New System.Drawing.Point(13, 158)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(32, 13)
        Me.Panel1.TabIndex = 232
        'Panel2
        Me.Panel2.BackColor = System.Drawing.Color.LightBlue
        Me.Panel2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel2.ForeColor = System.Drawing.Color.Black
        Me.Panel2.Location = New System.Drawing.Point(13, 175)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(32, 13)
        Me.Panel2.TabIndex = 233
        'lblNewData
        Me.lblNewData.AutoSize = True
        Me.lblNewData.Location = New System.Drawing.Point(51, 158)
        Me.lblNewData.Name = "lblNewData"
        Me.lblNewData.Size = New System.Drawing.Size(102, 13)
        Me.lblNewData.TabIndex = 234
        Me.lblNewData.Text = "Data in 1. not in 2."
        'lblModifiedData
        Me.lblModifiedData.AutoSize = True
        Me.lblModifiedData.Location = New System.Drawing.Point(51, 175)
        Me.lblModifiedData.Name = "lblModifiedData"
        Me.lblModifiedData.Size = New System.Drawing.Size(81, 13)
        Me.lblModifiedData.TabIndex = 235
        Me.lblModifiedData.Text = "Modified Data"
        'lblDeletedData
        Me.lblDeletedData.AutoSize = True
        Me.lblDeletedData.Location = New System.Drawing.Point(51, 192)
        Me.lblDeletedData.Name = "lblDeletedData"
        Me.lblDeletedData.Size = New System.Drawing.Size(102, 13)
        Me.lblDeletedData.TabIndex = 237
        Me.lblDeletedData.Text = "Data in 2. not in 1."
        'Panel3
        Me.Panel3.BackColor = System.Drawing.Color.LightSalmon
        Me.Panel3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel3.ForeColor = System.Drawing.Color.Black
        Me.Panel3.Location = New System.Drawing.Point(13, 192)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(32, 13)
        Me.Panel3.TabIndex = 236
        'bSynchronize
        Me.bSynchronize.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bSynchronize.Location = New System.Drawing.Point(960, 842)
        Me.bSynchronize.Name = "bSynchronize"
        Me.bSynchronize.Size = New System.Drawing.Size(109, 24)
        Me.bSynchronize.TabIndex = 493
        Me.bSynchronize.Text = "Synchronize"
        'bExit
        Me.bExit.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bExit.Location = New System.Drawing.Point(1075, 842)
        Me.bExit.Name = "bExit"
        Me.bExit.Size = New System.Drawing.Size(69, 24)
        Me.bExit.TabIndex = 492
        Me.bExit.Text = "Exit"
        'bSearch
        Me.bSearch.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bSearch.Location = New System.Drawing.Point(1076, 117)
        Me.bSearch.Name = "bSearch"
        Me.bSearch.Size = New System.Drawing.Size(69, 24)
        Me.bSearch.TabIndex = 6
        Me.bSearch.Text = "Search"
        'lblDB2A
        Me.lblDB2A.Location = New System.Drawing.Point(351, 3)
        Me.lblDB2A.Name = "lblDB2A"
        Me.lblDB2A.Size = New System.Drawing.Size(350, 17)
        Me.lblDB2A.TabIndex = 218
        Me.lblDB2A.Text = "Database 2 (Til) :"
        'lblDB1A
        Me.lblDB1A.Location = New System.Drawing.Point(0, 3)
        Me.lblDB1A.Name = "lblDB1A"
        Me.lblDB1A.Size = New System.Drawing.Size(350, 17)
        Me.lblDB1A.TabIndex = 217
        Me.lblDB1A.Text = "Database 1 (Fra) :"
        'CompareUsingProjectNo
        Me.CompareUsingProjectNo.CheckAlign = System.Drawing.ContentAlignment.TopLeft
        Me.CompareUsingProjectNo.Checked = True
        Me.CompareUsingProjectNo.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CompareUsingProjectNo.Location = New System.Drawing.Point(12, 240)
        Me.CompareUsingProjectNo.Name = "CompareUsingProjectNo"
        Me.CompareUsingProjectNo.Size = New System.Drawing.Size(282, 17)
        Me.CompareUsingProjectNo.TabIndex = 496
        Me.CompareUsingProjectNo.Text = "Compare using project no., point no. .."
        Me.CompareUsingProjectNo.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.CompareUsingProjectNo.UseVisualStyleBackColor = True
        'CheckOverwriteIfNull
        Me.CheckOverwriteIfNull.CheckAlign = System.Drawing.ContentAlignment.TopLeft
        Me.CheckOverwriteIfNull.Location = New System.Drawing.Point(12, 309)
        Me.CheckOverwriteIfNull.Name = "CheckOverwriteIfNull"
        Me.CheckOverwriteIfNull.Size = New System.Drawing.Size(282, 17)
        Me.CheckOverwriteIfNull.TabIndex = 497
        Me.CheckOverwriteIfNull.Text = "Overwrite if null?"
        Me.CheckOverwriteIfNull.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.CheckOverwriteIfNull.UseVisualStyleBackColor = True
        'CheckAllowInserts
        Me.CheckAllowInserts.CheckAlign = System.Drawing.ContentAlignment.TopLeft
        Me.CheckAllowInserts.Checked = True
        Me.CheckAllowInserts.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckAllowInserts.Location = New System.Drawing.Point(12, 263)
        Me.CheckAllowInserts.Name = "CheckAllowInserts"
        Me.CheckAllowInserts.Size = New System.Drawing.Size(282, 17)
        Me.CheckAllowInserts.TabIndex = 498
        Me.CheckAllowInserts.Text = "Allow inserts of new rows?"
        Me.CheckAllowInserts.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.CheckAllowInserts.UseVisualStyleBackColor = True
        'CheckAllowUpdates
        Me.CheckAllowUpdates.CheckAlign = System.Drawing.ContentAlignment.TopLeft
        Me.CheckAllowUpdates.Checked = True
        Me.CheckAllowUpdates.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckAllowUpdates.Location = New System.Drawing.Point(12, 286)
        Me.CheckAllowUpdates.Name = "CheckAllowUpdates"
        Me.CheckAllowUpdates.Size = New System.Drawing.Size(282, 17)
        Me.CheckAllowUpdates.TabIndex = 499
        Me.CheckAllowUpdates.Text = "Allow Updates?"
        Me.CheckAllowUpdates.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.CheckAllowUpdates.UseVisualStyleBackColor = True
        'RadPageView
        Me.RadPageView.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.RadPageView.Controls.Add(Me.DataPage)
        Me.RadPageView.Controls.Add(Me.LogPage)
        Me.RadPageView.Location = New System.Drawing.Point(300, 144)
        Me.RadPageView.Margin = New System.Windows.Forms.Padding(0)
        Me.RadPageView.Name = "RadPageView"
        Me.RadPageView.SelectedPage = Me.DataPage
        Me.RadPageView.Size = New System.Drawing.Size(842, 695)
        Me.RadPageView.TabIndex = 500
        CType(Me.RadPageView.GetChildAt(0), Telerik.WinControls.UI.RadPageViewStripElement).Padding = New System.Windows.Forms.Padding(0)
        'DataPage
        Me.DataPage.Controls.Add(Me.RadSplitContainer)
        Me.DataPage.Controls.Add(Me.lblDB1A)
        Me.DataPage.Controls.Add(Me.lblDB2A)
        Me.DataPage.ItemSize = New System.Drawing.SizeF(39.0!, 28.0!)
        Me.DataPage.Location = New System.Drawing.Point(5, 32)
        Me.DataPage.Name = "DataPage"
        Me.DataPage.Size = New System.Drawing.Size(832, 658)
        Me.DataPage.Text = "Data"
        'LogPage
        Me.LogPage.Controls.Add(Me.WebBrowser)
        Me.LogPage.ItemSize = New System.Drawing.SizeF(35.0!, 28.0!)
        Me.LogPage.Location = New System.Drawing.Point(5, 32)
        Me.LogPage.Name = "LogPage"
        Me.LogPage.Size = New System.Drawing.Size(708, 398)
        Me.LogPage.Text = "Log"
        'WebBrowser
        Me.WebBrowser.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WebBrowser.Location = New System.Drawing.Point(0, 0)
        Me.WebBrowser.MinimumSize = New System.Drawing.Size(20, 20)
        Me.WebBrowser.Name = "WebBrowser"
        Me.WebBrowser.Size = New System.Drawing.Size(708, 398)
        Me.WebBrowser.TabIndex = 2
        'DataOwnerList
        Me.DataOwnerList.FormattingEnabled = True
        Me.DataOwnerList.ItemHeight = 13
        Me.DataOwnerList.Location = New System.Drawing.Point(12, 576)
        Me.DataOwnerList.MaxDropDownItems = 24
        Me.DataOwnerList.Name = "DataOwnerList"
        Me.DataOwnerList.Size = New System.Drawing.Size(198, 21)
        Me.DataOwnerList.Sorted = True
        Me.DataOwnerList.TabIndex = 501
        'LblDataOwnerList
        Me.LblDataOwnerList.Location = New System.Drawing.Point(12, 556)
        Me.LblDataOwnerList.Name = "LblDataOwnerList"
        Me.LblDataOwnerList.Size = New System.Drawing.Size(100, 18)
        Me.LblDataOwnerList.TabIndex = 502
        Me.LblDataOwnerList.Text = "Data owner:"
        'CheckActivePointsOnly
        Me.CheckActivePointsOnly.CheckAlign = System.Drawing.ContentAlignment.TopLeft
        Me.CheckActivePointsOnly.Checked = True
        Me.CheckActivePointsOnly.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckActivePointsOnly.Location = New System.Drawing.Point(12, 401)
        Me.CheckActivePointsOnly.Name = "CheckActivePointsOnly"
        Me.CheckActivePointsOnly.Size = New System.Drawing.Size(282, 17)
        Me.CheckActivePointsOnly.TabIndex = 503
        Me.CheckActivePointsOnly.Text = "Active Points Only?"
        Me.CheckActivePointsOnly.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.CheckActivePointsOnly.UseVisualStyleBackColor = True
        'CheckActiveSamplesOnly
        Me.CheckActiveSamplesOnly.CheckAlign = System.Drawing.ContentAlignment.TopLeft
        Me.CheckActiveSamplesOnly.Checked = True
        Me.CheckActiveSamplesOnly.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckActiveSamplesOnly.Location = New System.Drawing.Point(12, 447)
        Me.CheckActiveSamplesOnly.Name = "CheckActiveSamplesOnly"
        Me.CheckActiveSamplesOnly.Size = New System.Drawing.Size(282, 17)
        Me.CheckActiveSamplesOnly.TabIndex = 504
        Me.CheckActiveSamplesOnly.Text = "Active Samples Only?"
        Me.CheckActiveSamplesOnly.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.CheckActiveSamplesOnly.UseVisualStyleBackColor = True
        'CheckIncludeDocuments
        Me.CheckIncludeDocuments.CheckAlign = System.Drawing.ContentAlignment.TopLeft
        Me.CheckIncludeDocuments.Location = New System.Drawing.Point(12, 493)
        Me.CheckIncludeDocuments.Name = "CheckIncludeDocuments"
        Me.CheckIncludeDocuments.Size = New System.Drawing.Size(282, 17)
        Me.CheckIncludeDocuments.TabIndex = 505
        Me.CheckIncludeDocuments.Text = "Include Documents?"
        Me.CheckIncludeDocuments.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.CheckIncludeDocuments.UseVisualStyleBackColor = True
        'CheckIncludeAnalysisSamples
        Me.CheckIncludeAnalysisSamples.CheckAlign = System.Drawing.ContentAlignment.TopLeft
        Me.CheckIncludeAnalysisSamples.Checked = True
        Me.CheckIncludeAnalysisSamples.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckIncludeAnalysisSamples.Location = New System.Drawing.Point(12, 424)
        Me.CheckIncludeAnalysisSamples.Name = "CheckIncludeAnalysisSamples"
        Me.CheckIncludeAnalysisSamples.Size = New System.Drawing.Size(282, 17)
        Me.CheckIncludeAnalysisSamples.TabIndex = 506
        Me.CheckIncludeAnalysisSamples.Text = "Include Analysis Samples?"
        Me.CheckIncludeAnalysisSamples.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.CheckIncludeAnalysisSamples.UseVisualStyleBackColor = True
        'CheckIncludeWaterLevels
        Me.CheckIncludeWaterLevels.CheckAlign = System.Drawing.ContentAlignment.TopLeft
        Me.CheckIncludeWaterLevels.Checked = True
        Me.CheckIncludeWaterLevels.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckIncludeWaterLevels.Location = New System.Drawing.Point(12, 470)
        Me.CheckIncludeWaterLevels.Name = "CheckIncludeWaterLevels"
        Me.CheckIncludeWaterLevels.Size = New System.Drawing.Size(282, 17)
        Me.CheckIncludeWaterLevels.TabIndex = 507
        Me.CheckIncludeWaterLevels.Text = "Include Water Levels?"
        Me.CheckIncludeWaterLevels.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.CheckIncludeWaterLevels.UseVisualStyleBackColor = True
        'CheckPointsOnly
        Me.CheckPointsOnly.CheckAlign = System.Drawing.ContentAlignment.TopLeft
        Me.CheckPointsOnly.Checked = True
        Me.CheckPointsOnly.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckPointsOnly.Location = New System.Drawing.Point(12, 332)
        Me.CheckPointsOnly.Name = "CheckPointsOnly"
        Me.CheckPointsOnly.Size = New System.Drawing.Size(282, 17)
        Me.CheckPointsOnly.TabIndex = 508
        Me.CheckPointsOnly.Text = "Points Only?"
        Me.CheckPointsOnly.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.CheckPointsOnly.UseVisualStyleBackColor = True
        'CheckUpdateCoordinatesOnly
        Me.CheckUpdateCoordinatesOnly.CheckAlign = System.Drawing.ContentAlignment.TopLeft
        Me.CheckUpdateCoordinatesOnly.Location = New System.Drawing.Point(12, 355)
        Me.CheckUpdateCoordinatesOnly.Name = "CheckUpdateCoordinatesOnly"
        Me.CheckUpdateCoordinatesOnly.Size = New System.Drawing.Size(282, 17)
        Me.CheckUpdateCoordinatesOnly.TabIndex = 509
        Me.CheckUpdateCoordinatesOnly.Text = "Update Coordinates Only?"
        Me.CheckUpdateCoordinatesOnly.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.CheckUpdateCoordinatesOnly.UseVisualStyleBackColor = True
        'DBName2
        Me.DBName2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DBName2.AutoCompleteDisplayMember = Nothing
        Me.DBName2.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.DBName2.AutoCompleteValueMember = Nothing
        Me.DBName2.DropDownAnimationEnabled = True
        Me.DBName2.DropDownSizingMode = Telerik.WinControls.UI.SizingMode.UpDownAndRightBottom
        Me.DBName2.Location = New System.Drawing.Point(300, 65)
        Me.DBName2.Name = "DBName2"
        Me.DBName2.RootElement.UseDefaultDisabledPaint = True
        Me.DBName2.Size = New System.Drawing.Size(844, 20)
        Me.DBName2.TabIndex = 3
        'DBName1
        Me.DBName1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DBName1.AutoCompleteDisplayMember = Nothing
        Me.DBName1.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.DBName1.AutoCompleteValueMember = Nothing
        Me.DBName1.DropDownAnimationEnabled = True
        Me.DBName1.DropDownSizingMode = Telerik.WinControls.UI.SizingMode.UpDownAndRightBottom
        Me.DBName1.Location = New System.Drawing.Point(300, 38)
        Me.DBName1.Name = "DBName1"
        Me.DBName1.RootElement.UseDefaultDisabledPaint = True
        Me.DBName1.Size = New System.Drawing.Size(844, 20)
        Me.DBName1.TabIndex = 2
        'RunMode
        Me.RunMode.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RunMode.AutoCompleteDisplayMember = Nothing
        Me.RunMode.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.RunMode.AutoCompleteValueMember = Nothing
        Me.RunMode.DropDownAnimationEnabled = True
        Me.RunMode.DropDownSizingMode = Telerik.WinControls.UI.SizingMode.UpDownAndRightBottom
        Me.RunMode.Location = New System.Drawing.Point(300, 12)
        Me.RunMode.Name = "RunMode"
        Me.RunMode.RootElement.UseDefaultDisabledPaint = True
        Me.RunMode.Size = New System.Drawing.Size(844, 20)
        Me.RunMode.TabIndex = 1
        'SearchText
        Me.SearchText.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SearchText.Location = New System.Drawing.Point(300, 117)
        Me.SearchText.Name = "SearchText"
        Me.SearchText.RootElement.UseDefaultDisabledPaint = True
        Me.SearchText.Size = New System.Drawing.Size(769, 20)
        Me.SearchText.TabIndex = 5
        'ProjectList
        Me.ProjectList.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ProjectList.AutoCompleteDisplayMember = Nothing
        Me.ProjectList.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.ProjectList.AutoCompleteValueMember = Nothing
        Me.ProjectList.DropDownAnimationEnabled = True
        Me.ProjectList.DropDownSizingMode = Telerik.WinControls.UI.SizingMode.UpDownAndRightBottom
        Me.ProjectList.Location = New System.Drawing.Point(300, 91)
        Me.ProjectList.Name = "ProjectList"
        Me.ProjectList.RootElement.UseDefaultDisabledPaint = True
        Me.ProjectList.Size = New System.Drawing.Size(839, 20)
        Me.ProjectList.TabIndex = 4
        'LblProject
        Me.LblProject.Location = New System.Drawing.Point(10, 94)
        Me.LblProject.Name = "LblProject"
        Me.LblProject.Size = New System.Drawing.Size(100, 18)
        Me.LblProject.TabIndex = 514
        Me.LblProject.Text = "Project:"
        'SearchUsingCoordinates
        Me.SearchUsingCoordinates.CheckAlign = System.Drawing.ContentAlignment.TopLeft
        Me.SearchUsingCoordinates.Location = New System.Drawing.Point(12, 378)
        Me.SearchUsingCoordinates.Name = "SearchUsingCoordinates"
        Me.SearchUsingCoordinates.Size = New System.Drawing.Size(282, 17)
        Me.SearchUsingCoordinates.TabIndex = 515
        Me.SearchUsingCoordinates.Text = "Search using coordinates?"
        Me.SearchUsingCoordinates.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.SearchUsingCoordinates.UseVisualStyleBackColor = True
        'CheckSaveJupiterkeys
        Me.CheckSaveJupiterkeys.CheckAlign = System.Drawing.ContentAlignment.TopLeft
        Me.CheckSaveJupiterkeys.Checked = True
        Me.CheckSaveJupiterkeys.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckSaveJupiterkeys.Location = New System.Drawing.Point(12, 516)
        Me.CheckSaveJupiterkeys.Name = "CheckSaveJupiterkeys"
        Me.CheckSaveJupiterkeys.Size = New System.Drawing.Size(282, 17)
        Me.CheckSaveJupiterkeys.TabIndex = 516
        Me.CheckSaveJupiterkeys.Text = "Save Jupiter Keys?"
        Me.CheckSaveJupiterkeys.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.CheckSaveJupiterkeys.UseVisualStyleBackColor = True
        'FormSynchronize2
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1157, 872)
        Me.Controls.Add(Me.CheckSaveJupiterkeys)
        Me.Controls.Add(Me.SearchUsingCoordinates)
        Me.Controls.Add(Me.ProjectList)
        Me.Controls.Add(Me.LblProject)
        Me.Controls.Add(Me.SearchText)
        Me.Controls.Add(Me.RunMode)
        Me.Controls.Add(Me.DBName2)
        Me.Controls.Add(Me.DBName1)
        Me.Controls.Add(Me.CheckUpdateCoordinatesOnly)
        Me.Controls.Add(Me.CheckPointsOnly)
        Me.Controls.Add(Me.CheckIncludeWaterLevels)
        Me.Controls.Add(Me.CheckIncludeAnalysisSamples)
        Me.Controls.Add(Me.CheckIncludeDocuments)
        Me.Controls.Add(Me.CheckActiveSamplesOnly)
        Me.Controls.Add(Me.CheckActivePointsOnly)
        Me.Controls.Add(Me.LblDataOwnerList)
        Me.Controls.Add(Me.DataOwnerList)
        Me.Controls.Add(Me.RadPageView)
        Me.Controls.Add(Me.CheckAllowUpdates)
        Me.Controls.Add(Me.CheckAllowInserts)
        Me.Controls.Add(Me.CheckOverwriteIfNull)
        Me.Controls.Add(Me.CompareUsingProjectNo)
        Me.Controls.Add(Me.bSearch)
        Me.Controls.Add(Me.bSynchronize)
        Me.Controls.Add(Me.bExit)
        Me.Controls.Add(Me.lblDeletedData)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.lblModifiedData)
        Me.Controls.Add(Me.lblNewData)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.ActiveFilter)
        Me.Controls.Add(Me.lblSearch)
        Me.Controls.Add(Me.lblDB1)
        Me.Controls.Add(Me.lblDB2)
        Me.Controls.Add(Me.lblImportDef)
        Me.Name = "FormSynchronize2"
        Me.RootElement.ApplyShapeToControl = True
        Me.Text = "Database Synchronize"
        CType(Me.DBTree1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DBTree2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RadSplitContainer, System.ComponentModel.ISupportInitialize).EndInit()
        Me.RadSplitContainer.ResumeLayout(False)
        CType(Me.SplitPanel1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitPanel1.ResumeLayout(False)
        CType(Me.SplitPanel2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitPanel2.ResumeLayout(False)
        CType(Me.PropertyGrid1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SplitPanel3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitPanel3.ResumeLayout(False)
        CType(Me.SplitPanel4, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitPanel4.ResumeLayout(False)
        CType(Me.PropertyGrid2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bSynchronize, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bExit, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bSearch, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RadPageView, System.ComponentModel.ISupportInitialize).EndInit()
        Me.RadPageView.ResumeLayout(False)
        Me.DataPage.ResumeLayout(False)
        Me.LogPage.ResumeLayout(False)
        CType(Me.DBName2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DBName1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RunMode, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SearchText, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ProjectList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
