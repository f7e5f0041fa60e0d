<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class FormChartAdd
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
        Me.LblToArea = New Telerik.WinControls.UI.RadLabel()
        Me.ToAreaList = New Telerik.WinControls.UI.RadDropDownList()
        Me.LblToChart = New Telerik.WinControls.UI.RadLabel()
        Me.ToChartList = New Telerik.WinControls.UI.RadDropDownList()
        Me.bAdd = New Telerik.WinControls.UI.RadButton()
        Me.bExit = New Telerik.WinControls.UI.RadButton()
        Me.LblFromChart = New Telerik.WinControls.UI.RadLabel()
        Me.LblFromArea = New Telerik.WinControls.UI.RadLabel()
        Me.FromAreaList = New Telerik.WinControls.UI.RadDropDownList()
        Me.LblFromSeries = New Telerik.WinControls.UI.RadLabel()
        Me.FromSeriesList = New Telerik.WinControls.UI.RadDropDownList()
        Me.LblFrom = New Telerik.WinControls.UI.RadLabel()
        Me.LblTo = New Telerik.WinControls.UI.RadLabel()
        Me.bNewChart = New Telerik.WinControls.UI.RadButton()
        Me.bUpdateChart = New Telerik.WinControls.UI.RadButton()
        Me.bDeleteChart = New Telerik.WinControls.UI.RadButton()
        Me.ToChartName = New Telerik.WinControls.UI.RadTextBox()
        Me.LblToChartName = New Telerik.WinControls.UI.RadLabel()
        Me.LblToAreaName = New Telerik.WinControls.UI.RadLabel()
        Me.ToAreaName = New Telerik.WinControls.UI.RadTextBox()
        Me.bDeleteArea = New Telerik.WinControls.UI.RadButton()
        Me.bUpdateArea = New Telerik.WinControls.UI.RadButton()
        Me.bNewArea = New Telerik.WinControls.UI.RadButton()
        Me.bViewChart = New Telerik.WinControls.UI.RadButton()
        Me.FromChartName = New Telerik.WinControls.UI.RadTextBox()
        Me.bDeleteBlock = New Telerik.WinControls.UI.RadButton()
        Me.bUpdateBlock = New Telerik.WinControls.UI.RadButton()
        Me.bNewBlock = New Telerik.WinControls.UI.RadButton()
        Me.LblToBlockName = New Telerik.WinControls.UI.RadLabel()
        Me.ToBlockName = New Telerik.WinControls.UI.RadTextBox()
        Me.LblToBlock = New Telerik.WinControls.UI.RadLabel()
        Me.ToBlockList = New Telerik.WinControls.UI.RadDropDownList()
        Me.LblToBlockActive = New Telerik.WinControls.UI.RadLabel()
        Me.ToBlockActive = New Telerik.WinControls.UI.RadCheckBox()
        Me.LblToAreaVisible = New Telerik.WinControls.UI.RadLabel()
        Me.ToAreaVisible = New Telerik.WinControls.UI.RadCheckBox()
        Me.LblToSeriesName = New Telerik.WinControls.UI.RadLabel()
        Me.ToSeriesName = New Telerik.WinControls.UI.RadTextBox()
        CType(Me.LblToArea, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ToAreaList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LblToChart, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ToChartList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bAdd, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bExit, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LblFromChart, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LblFromArea, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.FromAreaList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LblFromSeries, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.FromSeriesList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LblFrom, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LblTo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bNewChart, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bUpdateChart, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bDeleteChart, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ToChartName, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LblToChartName, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LblToAreaName, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ToAreaName, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bDeleteArea, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bUpdateArea, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bNewArea, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bViewChart, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.FromChartName, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bDeleteBlock, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bUpdateBlock, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bNewBlock, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LblToBlockName, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ToBlockName, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LblToBlock, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ToBlockList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LblToBlockActive, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ToBlockActive, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LblToAreaVisible, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ToAreaVisible, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LblToSeriesName, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ToSeriesName, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'LblToArea
        '
        Me.LblToArea.Location = New System.Drawing.Point(12, 347)
        Me.LblToArea.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.LblToArea.Name = "LblToArea"
        Me.LblToArea.Size = New System.Drawing.Size(39, 18)
        Me.LblToArea.TabIndex = 598
        Me.LblToArea.Text = "- Area:"
        '
        'ToAreaList
        '
        Me.ToAreaList.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ToAreaList.AutoCompleteDisplayMember = Nothing
        Me.ToAreaList.AutoCompleteValueMember = Nothing
        Me.ToAreaList.DropDownSizingMode = Telerik.WinControls.UI.SizingMode.UpDownAndRightBottom
        Me.ToAreaList.Location = New System.Drawing.Point(101, 347)
        Me.ToAreaList.Name = "ToAreaList"
        Me.ToAreaList.RootElement.UseDefaultDisabledPaint = True
        Me.ToAreaList.Size = New System.Drawing.Size(279, 20)
        Me.ToAreaList.TabIndex = 597
        '
        'LblToChart
        '
        Me.LblToChart.Location = New System.Drawing.Point(12, 147)
        Me.LblToChart.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.LblToChart.Name = "LblToChart"
        Me.LblToChart.Size = New System.Drawing.Size(43, 18)
        Me.LblToChart.TabIndex = 602
        Me.LblToChart.Text = "- Chart:"
        '
        'ToChartList
        '
        Me.ToChartList.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ToChartList.AutoCompleteDisplayMember = Nothing
        Me.ToChartList.AutoCompleteValueMember = Nothing
        Me.ToChartList.DropDownSizingMode = Telerik.WinControls.UI.SizingMode.UpDownAndRightBottom
        Me.ToChartList.Location = New System.Drawing.Point(101, 147)
        Me.ToChartList.Name = "ToChartList"
        Me.ToChartList.RootElement.UseDefaultDisabledPaint = True
        Me.ToChartList.Size = New System.Drawing.Size(279, 20)
        Me.ToChartList.TabIndex = 601
        '
        'bAdd
        '
        Me.bAdd.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bAdd.Location = New System.Drawing.Point(236, 489)
        Me.bAdd.Name = "bAdd"
        Me.bAdd.Size = New System.Drawing.Size(69, 24)
        Me.bAdd.TabIndex = 604
        Me.bAdd.Text = "Add"
        '
        'bExit
        '
        Me.bExit.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bExit.Location = New System.Drawing.Point(311, 489)
        Me.bExit.Name = "bExit"
        Me.bExit.Size = New System.Drawing.Size(69, 24)
        Me.bExit.TabIndex = 603
        Me.bExit.Text = "Exit"
        '
        'LblFromChart
        '
        Me.LblFromChart.Location = New System.Drawing.Point(12, 35)
        Me.LblFromChart.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.LblFromChart.Name = "LblFromChart"
        Me.LblFromChart.Size = New System.Drawing.Size(43, 18)
        Me.LblFromChart.TabIndex = 608
        Me.LblFromChart.Text = "- Chart:"
        '
        'LblFromArea
        '
        Me.LblFromArea.Location = New System.Drawing.Point(12, 61)
        Me.LblFromArea.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.LblFromArea.Name = "LblFromArea"
        Me.LblFromArea.Size = New System.Drawing.Size(39, 18)
        Me.LblFromArea.TabIndex = 606
        Me.LblFromArea.Text = "- Area:"
        '
        'FromAreaList
        '
        Me.FromAreaList.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.FromAreaList.AutoCompleteDisplayMember = Nothing
        Me.FromAreaList.AutoCompleteValueMember = Nothing
        Me.FromAreaList.DropDownSizingMode = Telerik.WinControls.UI.SizingMode.UpDownAndRightBottom
        Me.FromAreaList.Location = New System.Drawing.Point(101, 61)
        Me.FromAreaList.Name = "FromAreaList"
        Me.FromAreaList.RootElement.UseDefaultDisabledPaint = True
        Me.FromAreaList.Size = New System.Drawing.Size(279, 20)
        Me.FromAreaList.TabIndex = 605
        '
        'LblFromSeries
        '
        Me.LblFromSeries.Location = New System.Drawing.Point(12, 87)
        Me.LblFromSeries.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.LblFromSeries.Name = "LblFromSeries"
        Me.LblFromSeries.Size = New System.Drawing.Size(43, 18)
        Me.LblFromSeries.TabIndex = 610
        Me.LblFromSeries.Text = "- Series"
        '
        'FromSeriesList
        '
        Me.FromSeriesList.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.FromSeriesList.AutoCompleteDisplayMember = Nothing
        Me.FromSeriesList.AutoCompleteValueMember = Nothing
        Me.FromSeriesList.DropDownSizingMode = Telerik.WinControls.UI.SizingMode.UpDownAndRightBottom
        Me.FromSeriesList.Location = New System.Drawing.Point(101, 87)
        Me.FromSeriesList.Name = "FromSeriesList"
        Me.FromSeriesList.RootElement.UseDefaultDisabledPaint = True
        Me.FromSeriesList.Size = New System.Drawing.Size(279, 20)
        Me.FromSeriesList.TabIndex = 609
        '
        'LblFrom
        '
        Me.LblFrom.Font = New System.Drawing.Font("Segoe UI", 8.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblFrom.Location = New System.Drawing.Point(12, 9)
        Me.LblFrom.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.LblFrom.Name = "LblFrom"
        Me.LblFrom.Size = New System.Drawing.Size(71, 18)
        Me.LblFrom.TabIndex = 611
        Me.LblFrom.Text = "From Series:"
        '
        'LblTo
        '
        Me.LblTo.Font = New System.Drawing.Font("Segoe UI", 8.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblTo.Location = New System.Drawing.Point(12, 120)
        Me.LblTo.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.LblTo.Name = "LblTo"
        Me.LblTo.Size = New System.Drawing.Size(55, 18)
        Me.LblTo.TabIndex = 612
        Me.LblTo.Text = "To Chart:"
        '
        'bNewChart
        '
        Me.bNewChart.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bNewChart.Location = New System.Drawing.Point(161, 199)
        Me.bNewChart.Name = "bNewChart"
        Me.bNewChart.Size = New System.Drawing.Size(69, 24)
        Me.bNewChart.TabIndex = 613
        Me.bNewChart.Text = "New"
        '
        'bUpdateChart
        '
        Me.bUpdateChart.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bUpdateChart.Location = New System.Drawing.Point(236, 199)
        Me.bUpdateChart.Name = "bUpdateChart"
        Me.bUpdateChart.Size = New System.Drawing.Size(69, 24)
        Me.bUpdateChart.TabIndex = 605
        Me.bUpdateChart.Text = "Update"
        '
        'bDeleteChart
        '
        Me.bDeleteChart.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bDeleteChart.Location = New System.Drawing.Point(311, 199)
        Me.bDeleteChart.Name = "bDeleteChart"
        Me.bDeleteChart.Size = New System.Drawing.Size(69, 24)
        Me.bDeleteChart.TabIndex = 614
        Me.bDeleteChart.Text = "Delete"
        '
        'ToChartName
        '
        Me.ToChartName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ToChartName.Location = New System.Drawing.Point(101, 173)
        Me.ToChartName.Name = "ToChartName"
        Me.ToChartName.RootElement.UseDefaultDisabledPaint = True
        Me.ToChartName.Size = New System.Drawing.Size(279, 20)
        Me.ToChartName.TabIndex = 616
        '
        'LblToChartName
        '
        Me.LblToChartName.Location = New System.Drawing.Point(12, 174)
        Me.LblToChartName.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.LblToChartName.Name = "LblToChartName"
        Me.LblToChartName.Size = New System.Drawing.Size(76, 18)
        Me.LblToChartName.TabIndex = 617
        Me.LblToChartName.Text = "- Chart Name:"
        '
        'LblToAreaName
        '
        Me.LblToAreaName.Location = New System.Drawing.Point(12, 374)
        Me.LblToAreaName.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.LblToAreaName.Name = "LblToAreaName"
        Me.LblToAreaName.Size = New System.Drawing.Size(72, 18)
        Me.LblToAreaName.TabIndex = 619
        Me.LblToAreaName.Text = "- Area Name:"
        '
        'ToAreaName
        '
        Me.ToAreaName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ToAreaName.Location = New System.Drawing.Point(101, 373)
        Me.ToAreaName.Name = "ToAreaName"
        Me.ToAreaName.RootElement.UseDefaultDisabledPaint = True
        Me.ToAreaName.Size = New System.Drawing.Size(279, 20)
        Me.ToAreaName.TabIndex = 618
        '
        'bDeleteArea
        '
        Me.bDeleteArea.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bDeleteArea.Location = New System.Drawing.Point(311, 399)
        Me.bDeleteArea.Name = "bDeleteArea"
        Me.bDeleteArea.Size = New System.Drawing.Size(69, 24)
        Me.bDeleteArea.TabIndex = 622
        Me.bDeleteArea.Text = "Delete"
        '
        'bUpdateArea
        '
        Me.bUpdateArea.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bUpdateArea.Location = New System.Drawing.Point(236, 399)
        Me.bUpdateArea.Name = "bUpdateArea"
        Me.bUpdateArea.Size = New System.Drawing.Size(69, 24)
        Me.bUpdateArea.TabIndex = 620
        Me.bUpdateArea.Text = "Update"
        '
        'bNewArea
        '
        Me.bNewArea.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bNewArea.Location = New System.Drawing.Point(161, 399)
        Me.bNewArea.Name = "bNewArea"
        Me.bNewArea.Size = New System.Drawing.Size(69, 24)
        Me.bNewArea.TabIndex = 621
        Me.bNewArea.Text = "New"
        '
        'bViewChart
        '
        Me.bViewChart.Location = New System.Drawing.Point(101, 489)
        Me.bViewChart.Name = "bViewChart"
        Me.bViewChart.Size = New System.Drawing.Size(98, 24)
        Me.bViewChart.TabIndex = 623
        Me.bViewChart.Text = "View Chart"
        '
        'FromChartName
        '
        Me.FromChartName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.FromChartName.Enabled = False
        Me.FromChartName.Location = New System.Drawing.Point(101, 35)
        Me.FromChartName.Name = "FromChartName"
        Me.FromChartName.RootElement.UseDefaultDisabledPaint = True
        Me.FromChartName.Size = New System.Drawing.Size(279, 20)
        Me.FromChartName.TabIndex = 624
        '
        'bDeleteBlock
        '
        Me.bDeleteBlock.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bDeleteBlock.Location = New System.Drawing.Point(311, 299)
        Me.bDeleteBlock.Name = "bDeleteBlock"
        Me.bDeleteBlock.Size = New System.Drawing.Size(69, 24)
        Me.bDeleteBlock.TabIndex = 631
        Me.bDeleteBlock.Text = "Delete"
        '
        'bUpdateBlock
        '
        Me.bUpdateBlock.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bUpdateBlock.Location = New System.Drawing.Point(236, 299)
        Me.bUpdateBlock.Name = "bUpdateBlock"
        Me.bUpdateBlock.Size = New System.Drawing.Size(69, 24)
        Me.bUpdateBlock.TabIndex = 629
        Me.bUpdateBlock.Text = "Update"
        '
        'bNewBlock
        '
        Me.bNewBlock.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bNewBlock.Location = New System.Drawing.Point(161, 299)
        Me.bNewBlock.Name = "bNewBlock"
        Me.bNewBlock.Size = New System.Drawing.Size(69, 24)
        Me.bNewBlock.TabIndex = 630
        Me.bNewBlock.Text = "New"
        '
        'LblToBlockName
        '
        Me.LblToBlockName.Location = New System.Drawing.Point(12, 274)
        Me.LblToBlockName.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.LblToBlockName.Name = "LblToBlockName"
        Me.LblToBlockName.Size = New System.Drawing.Size(76, 18)
        Me.LblToBlockName.TabIndex = 628
        Me.LblToBlockName.Text = "- Block Name:"
        '
        'ToBlockName
        '
        Me.ToBlockName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ToBlockName.Location = New System.Drawing.Point(101, 273)
        Me.ToBlockName.Name = "ToBlockName"
        Me.ToBlockName.RootElement.UseDefaultDisabledPaint = True
        Me.ToBlockName.Size = New System.Drawing.Size(279, 20)
        Me.ToBlockName.TabIndex = 627
        '
        'LblToBlock
        '
        Me.LblToBlock.Location = New System.Drawing.Point(12, 247)
        Me.LblToBlock.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.LblToBlock.Name = "LblToBlock"
        Me.LblToBlock.Size = New System.Drawing.Size(43, 18)
        Me.LblToBlock.TabIndex = 626
        Me.LblToBlock.Text = "- Block:"
        '
        'ToBlockList
        '
        Me.ToBlockList.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ToBlockList.AutoCompleteDisplayMember = Nothing
        Me.ToBlockList.AutoCompleteValueMember = Nothing
        Me.ToBlockList.DropDownSizingMode = Telerik.WinControls.UI.SizingMode.UpDownAndRightBottom
        Me.ToBlockList.Location = New System.Drawing.Point(101, 247)
        Me.ToBlockList.Name = "ToBlockList"
        Me.ToBlockList.RootElement.UseDefaultDisabledPaint = True
        Me.ToBlockList.Size = New System.Drawing.Size(279, 20)
        Me.ToBlockList.TabIndex = 625
        '
        'LblToBlockActive
        '
        Me.LblToBlockActive.Location = New System.Drawing.Point(12, 296)
        Me.LblToBlockActive.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.LblToBlockActive.Name = "LblToBlockActive"
        Me.LblToBlockActive.Size = New System.Drawing.Size(49, 18)
        Me.LblToBlockActive.TabIndex = 633
        Me.LblToBlockActive.Text = "- Active?"
        '
        'ToBlockActive
        '
        Me.ToBlockActive.Location = New System.Drawing.Point(101, 299)
        Me.ToBlockActive.Name = "ToBlockActive"
        Me.ToBlockActive.Size = New System.Drawing.Size(15, 15)
        Me.ToBlockActive.TabIndex = 632
        '
        'LblToAreaVisible
        '
        Me.LblToAreaVisible.Location = New System.Drawing.Point(12, 396)
        Me.LblToAreaVisible.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.LblToAreaVisible.Name = "LblToAreaVisible"
        Me.LblToAreaVisible.Size = New System.Drawing.Size(52, 18)
        Me.LblToAreaVisible.TabIndex = 635
        Me.LblToAreaVisible.Text = "- Visible?"
        '
        'ToAreaVisible
        '
        Me.ToAreaVisible.Location = New System.Drawing.Point(101, 399)
        Me.ToAreaVisible.Name = "ToAreaVisible"
        Me.ToAreaVisible.Size = New System.Drawing.Size(15, 15)
        Me.ToAreaVisible.TabIndex = 634
        '
        'LblToSeriesName
        '
        Me.LblToSeriesName.Location = New System.Drawing.Point(12, 448)
        Me.LblToSeriesName.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.LblToSeriesName.Name = "LblToSeriesName"
        Me.LblToSeriesName.Size = New System.Drawing.Size(79, 18)
        Me.LblToSeriesName.TabIndex = 637
        Me.LblToSeriesName.Text = "- Series Name:"
        '
        'ToSeriesName
        '
        Me.ToSeriesName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ToSeriesName.Location = New System.Drawing.Point(101, 447)
        Me.ToSeriesName.Name = "ToSeriesName"
        Me.ToSeriesName.RootElement.UseDefaultDisabledPaint = True
        Me.ToSeriesName.Size = New System.Drawing.Size(279, 20)
        Me.ToSeriesName.TabIndex = 636
        '
        'FormChartAdd
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(392, 535)
        Me.Controls.Add(Me.LblToSeriesName)
        Me.Controls.Add(Me.ToSeriesName)
        Me.Controls.Add(Me.LblToAreaVisible)
        Me.Controls.Add(Me.ToAreaVisible)
        Me.Controls.Add(Me.LblToBlockActive)
        Me.Controls.Add(Me.ToBlockActive)
        Me.Controls.Add(Me.bDeleteBlock)
        Me.Controls.Add(Me.bUpdateBlock)
        Me.Controls.Add(Me.bNewBlock)
        Me.Controls.Add(Me.LblToBlockName)
        Me.Controls.Add(Me.ToBlockName)
        Me.Controls.Add(Me.LblToBlock)
        Me.Controls.Add(Me.ToBlockList)
        Me.Controls.Add(Me.FromChartName)
        Me.Controls.Add(Me.bViewChart)
        Me.Controls.Add(Me.bDeleteArea)
        Me.Controls.Add(Me.bUpdateArea)
        Me.Controls.Add(Me.bNewArea)
        Me.Controls.Add(Me.LblToAreaName)
        Me.Controls.Add(Me.ToAreaName)
        Me.Controls.Add(Me.LblToChartName)
        Me.Controls.Add(Me.ToChartName)
        Me.Controls.Add(Me.bDeleteChart)
        Me.Controls.Add(Me.bUpdateChart)
        Me.Controls.Add(Me.bNewChart)
        Me.Controls.Add(Me.LblTo)
        Me.Controls.Add(Me.LblFrom)
        Me.Controls.Add(Me.LblFromSeries)
        Me.Controls.Add(Me.FromSeriesList)
        Me.Controls.Add(Me.LblFromChart)
        Me.Controls.Add(Me.LblFromArea)
        Me.Controls.Add(Me.FromAreaList)
        Me.Controls.Add(Me.bAdd)
        Me.Controls.Add(Me.bExit)
        Me.Controls.Add(Me.LblToChart)
        Me.Controls.Add(Me.ToChartList)
        Me.Controls.Add(Me.LblToArea)
        Me.Controls.Add(Me.ToAreaList)
        Me.Name = "FormChartAdd"
        Me.RootElement.ApplyShapeToControl = True
        Me.Text = "FormChartAdd"
        CType(Me.LblToArea, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ToAreaList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LblToChart, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ToChartList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bAdd, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bExit, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LblFromChart, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LblFromArea, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.FromAreaList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LblFromSeries, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.FromSeriesList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LblFrom, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LblTo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bNewChart, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bUpdateChart, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bDeleteChart, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ToChartName, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LblToChartName, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LblToAreaName, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ToAreaName, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bDeleteArea, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bUpdateArea, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bNewArea, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bViewChart, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.FromChartName, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bDeleteBlock, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bUpdateBlock, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bNewBlock, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LblToBlockName, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ToBlockName, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LblToBlock, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ToBlockList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LblToBlockActive, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ToBlockActive, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LblToAreaVisible, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ToAreaVisible, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LblToSeriesName, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ToSeriesName, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents LblToArea As Telerik.WinControls.UI.RadLabel
    Friend WithEvents ToAreaList As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents LblToChart As Telerik.WinControls.UI.RadLabel
    Friend WithEvents ToChartList As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents bAdd As Telerik.WinControls.UI.RadButton
    Friend WithEvents bExit As Telerik.WinControls.UI.RadButton
    Friend WithEvents LblFromChart As Telerik.WinControls.UI.RadLabel
    Friend WithEvents LblFromArea As Telerik.WinControls.UI.RadLabel
    Friend WithEvents FromAreaList As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents LblFromSeries As Telerik.WinControls.UI.RadLabel
    Friend WithEvents FromSeriesList As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents LblFrom As Telerik.WinControls.UI.RadLabel
    Friend WithEvents LblTo As Telerik.WinControls.UI.RadLabel
    Friend WithEvents bNewChart As Telerik.WinControls.UI.RadButton
    Friend WithEvents bUpdateChart As Telerik.WinControls.UI.RadButton
    Friend WithEvents bDeleteChart As Telerik.WinControls.UI.RadButton
    Friend WithEvents ToChartName As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents LblToChartName As Telerik.WinControls.UI.RadLabel
    Friend WithEvents LblToAreaName As Telerik.WinControls.UI.RadLabel
    Friend WithEvents ToAreaName As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents bDeleteArea As Telerik.WinControls.UI.RadButton
    Friend WithEvents bUpdateArea As Telerik.WinControls.UI.RadButton
    Friend WithEvents bNewArea As Telerik.WinControls.UI.RadButton
    Friend WithEvents bViewChart As Telerik.WinControls.UI.RadButton
    Friend WithEvents FromChartName As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents bDeleteBlock As Telerik.WinControls.UI.RadButton
    Friend WithEvents bUpdateBlock As Telerik.WinControls.UI.RadButton
    Friend WithEvents bNewBlock As Telerik.WinControls.UI.RadButton
    Friend WithEvents LblToBlockName As Telerik.WinControls.UI.RadLabel
    Friend WithEvents ToBlockName As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents LblToBlock As Telerik.WinControls.UI.RadLabel
    Friend WithEvents ToBlockList As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents LblToBlockActive As Telerik.WinControls.UI.RadLabel
    Friend WithEvents ToBlockActive As Telerik.WinControls.UI.RadCheckBox
    Friend WithEvents LblToAreaVisible As Telerik.WinControls.UI.RadLabel
    Friend WithEvents ToAreaVisible As Telerik.WinControls.UI.RadCheckBox
    Friend WithEvents LblToSeriesName As Telerik.WinControls.UI.RadLabel
    Friend WithEvents ToSeriesName As Telerik.WinControls.UI.RadTextBox
End Class
