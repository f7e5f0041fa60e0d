Partial Class FormAddSection
    Inherits Telerik.WinControls.UI.RadForm

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormAddSection))
        Me.bSearch = New Telerik.WinControls.UI.RadButton()
        Me.bExit = New Telerik.WinControls.UI.RadButton()
        Me.SearchDistanceList = New Telerik.WinControls.UI.RadDropDownList()
        Me.lblOpenDrawing = New Telerik.WinControls.UI.RadLabel()
        Me.OpenDrawing = New Telerik.WinControls.UI.RadCheckBox()
        Me.lblProject = New Telerik.WinControls.UI.RadLabel()
        Me.ProjectList = New Telerik.WinControls.UI.RadDropDownList()
        Me.DBList = New Telerik.WinControls.UI.RadDropDownList()
        Me.lblDB = New Telerik.WinControls.UI.RadLabel()
        Me.lblSearchDistance = New Telerik.WinControls.UI.RadLabel()
        Me.lblSection = New Telerik.WinControls.UI.RadLabel()
        Me.SectionList = New Telerik.WinControls.UI.RadDropDownList()
        Me.lblProjectPointsOnly = New Telerik.WinControls.UI.RadLabel()
        Me.ProjectPointsOnly = New Telerik.WinControls.UI.RadCheckBox()
        Me.lblSectionDrawingId = New Telerik.WinControls.UI.RadLabel()
        Me.SectionDrawingList = New Telerik.WinControls.UI.RadDropDownList()
        Me.lblPointDrawingId = New Telerik.WinControls.UI.RadLabel()
        Me.PointDrawingList = New Telerik.WinControls.UI.RadDropDownList()
        Me.PointSearchMethodList = New Telerik.WinControls.UI.RadDropDownList()
        Me.lblPointSearchMethod = New Telerik.WinControls.UI.RadLabel()
        Me.lblAlignment = New Telerik.WinControls.UI.RadLabel()
        Me.AlignmentList = New Telerik.WinControls.UI.RadDropDownList()
        Me.Overwrite = New Telerik.WinControls.UI.RadCheckBox()
        Me.bNew = New Telerik.WinControls.UI.RadButton()
        Me.X1 = New Telerik.WinControls.UI.RadTextBox()
        Me.lblX1 = New System.Windows.Forms.Label()
        Me.Y1 = New Telerik.WinControls.UI.RadTextBox()
        Me.lblY1 = New System.Windows.Forms.Label()
        Me.X2 = New Telerik.WinControls.UI.RadTextBox()
        Me.lblX2 = New System.Windows.Forms.Label()
        Me.Y2 = New Telerik.WinControls.UI.RadTextBox()
        Me.lblY2 = New System.Windows.Forms.Label()
        Me.bDelete = New Telerik.WinControls.UI.RadButton()
        Me.bDisplay = New Telerik.WinControls.UI.RadButton()
        Me.Station2 = New Telerik.WinControls.UI.RadTextBox()
        Me.lblStation2 = New System.Windows.Forms.Label()
        Me.Station1 = New Telerik.WinControls.UI.RadTextBox()
        Me.lblStation1 = New System.Windows.Forms.Label()
        Me.lblSubSectionType = New Telerik.WinControls.UI.RadLabel()
        Me.lblDistance2 = New Telerik.WinControls.UI.RadLabel()
        Me.Distance2List = New Telerik.WinControls.UI.RadDropDownList()
        Me.lblAlternativeDB = New Telerik.WinControls.UI.RadLabel()
        Me.AlternativeDBList = New Telerik.WinControls.UI.RadDropDownList()
        Me.lblOverWrite = New Telerik.WinControls.UI.RadLabel()
        Me.PointCount = New Telerik.WinControls.UI.RadTextBox()
        Me.lblPointCount = New Telerik.WinControls.UI.RadLabel()
        Me.lblOverlap = New Telerik.WinControls.UI.RadLabel()
        Me.OverlapList = New Telerik.WinControls.UI.RadDropDownList()
        Me.SubSectionTypeList = New Telerik.WinControls.UI.RadDropDownList()
        Me.lblAddZDTM = New Telerik.WinControls.UI.RadLabel()
        Me.AddZDTM = New Telerik.WinControls.UI.RadCheckBox()
        Me.lblDistance1 = New Telerik.WinControls.UI.RadLabel()
        Me.Distance1List = New Telerik.WinControls.UI.RadDropDownList()
        Me.lblStationIncrement = New Telerik.WinControls.UI.RadLabel()
        Me.StationIncrementList = New Telerik.WinControls.UI.RadDropDownList()
        Me.lblDistance3 = New Telerik.WinControls.UI.RadLabel()
        Me.Distance3List = New Telerik.WinControls.UI.RadDropDownList()
        Me.CoordinatesList = New Telerik.WinControls.UI.RadDropDownList()
        Me.lblCoordinates = New Telerik.WinControls.UI.RadLabel()
        Me.bAddPointsToAlignment = New Telerik.WinControls.UI.RadButton()
        Me.bAddEndPoints = New Telerik.WinControls.UI.RadButton()
        CType(Me.bSearch, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bExit, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SearchDistanceList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblOpenDrawing, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.OpenDrawing, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblProject, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ProjectList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DBList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblDB, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblSearchDistance, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblSection, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SectionList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblProjectPointsOnly, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ProjectPointsOnly, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblSectionDrawingId, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SectionDrawingList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblPointDrawingId, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PointDrawingList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PointSearchMethodList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblPointSearchMethod, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblAlignment, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.AlignmentList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Overwrite, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bNew, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.X1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Y1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.X2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Y2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bDelete, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bDisplay, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Station2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Station1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblSubSectionType, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblDistance2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Distance2List, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblAlternativeDB, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.AlternativeDBList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblOverWrite, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PointCount, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblPointCount, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblOverlap, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.OverlapList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SubSectionTypeList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblAddZDTM, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.AddZDTM, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblDistance1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Distance1List, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblStationIncrement, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.StationIncrementList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblDistance3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Distance3List, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CoordinatesList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblCoordinates, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bAddPointsToAlignment, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bAddEndPoints, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        'bSearch
        Me.bSearch.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bSearch.Location = New System.Drawing.Point(577, 685)
        Me.bSearch.Name = "bSearch"
        Me.bSearch.Size = New System.Drawing.Size(69, 24)
        Me.bSearch.TabIndex = 495
        Me.bSearch.Text = "Search"
        'bExit
        Me.bExit.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bExit.Location = New System.Drawing.Point(652, 685)
        Me.bExit.Name = "bExit"
        Me.bExit.Size = New System.Drawing.Size(69, 24)
        Me.bExit.TabIndex = 494
        Me.bExit.Text = "Exit"
        'SearchDistanceList
        Me.SearchDistanceList.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SearchDistanceList.AutoCompleteDisplayMember = Nothing
        Me.SearchDistanceList.AutoCompleteValueMember = Nothing
        Me.SearchDistanceList.DropDownSizingMode = Telerik.WinControls.UI.SizingMode.UpDownAndRightBottom
        Me.SearchDistanceList.Location = New System.Drawing.Point(208, 302)
        Me.SearchDistanceList.Name = "SearchDistanceList"
        Me.SearchDistanceList.RootElement.UseDefaultDisabledPaint = True
        Me.SearchDistanceList.Size = New System.Drawing.Size(513, 20)
        Me.SearchDistanceList.TabIndex = 530
        'lblOpenDrawing
        Me.lblOpenDrawing.Location = New System.Drawing.Point(15, 651)
        Me.lblOpenDrawing.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.lblOpenDrawing.Name = "lblOpenDrawing"
        Me.lblOpenDrawing.Size = New System.Drawing.Size(84, 18)
        Me.lblOpenDrawing.TabIndex = 527
        Me.lblOpenDrawing.Text = "Open Drawing?"
        'OpenDrawing
        Me.OpenDrawing.Location = New System.Drawing.Point(209, 651)
        Me.OpenDrawing.Name = "OpenDrawing"
        Me.OpenDrawing.Size = New System.Drawing.Size(15, 15)
        Me.OpenDrawing.TabIndex = 526
        'lblProject
        Me.lblProject.Location = New System.Drawing.Point(15, 38)
        Me.lblProject.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.lblProject.Name = "lblProject"
        Me.lblProject.Size = New System.Drawing.Size(43, 18)
        Me.lblProject.TabIndex = 517
        Me.lblProject.Text = "Project:"
        'ProjectList
        Me.ProjectList.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ProjectList.AutoCompleteDisplayMember = Nothing
        Me.ProjectList.AutoCompleteValueMember = Nothing
        Me.ProjectList.DropDownSizingMode = Telerik.WinControls.UI.SizingMode.UpDownAndRightBottom
        Me.ProjectList.Location = New System.Drawing.Point(208, 38)
        Me.ProjectList.Name = "ProjectList"
        Me.ProjectList.RootElement.UseDefaultDisabledPaint = True
        Me.ProjectList.Size = New System.Drawing.Size(513, 20)
        Me.ProjectList.TabIndex = 516
        'DBList
        Me.DBList.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DBList.AutoCompleteDisplayMember = Nothing
        Me.DBList.AutoCompleteValueMember = Nothing
        Me.DBList.DropDownSizingMode = Telerik.WinControls.UI.SizingMode.UpDownAndRightBottom
        Me.DBList.Location = New System.Drawing.Point(208, 12)
        Me.DBList.Name = "DBList"
        Me.DBList.RootElement.UseDefaultDisabledPaint = True
        Me.DBList.Size = New System.Drawing.Size(513, 20)
        Me.DBList.TabIndex = 532
        'lblDB
        Me.lblDB.Location = New System.Drawing.Point(15, 12)
        Me.lblDB.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.lblDB.Name = "lblDB"
        Me.lblDB.Size = New System.Drawing.Size(55, 18)
        Me.lblDB.TabIndex = 531
        Me.lblDB.Text = "Database:"
        'lblSearchDistance
        Me.lblSearchDistance.Location = New System.Drawing.Point(15, 302)
        Me.lblSearchDistance.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.lblSearchDistance.Name = "lblSearchDistance"
        Me.lblSearchDistance.Size = New System.Drawing.Size(107, 18)
        Me.lblSearchDistance.TabIndex = 533
        Me.lblSearchDistance.Text = "Search Distance [m]:"
        'lblSection
        Me.lblSection.Location = New System.Drawing.Point(15, 64)
        Me.lblSection.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.lblSection.Name = "lblSection"
        Me.lblSection.Size = New System.Drawing.Size(45, 18)
        Me.lblSection.TabIndex = 535
        Me.lblSection.Text = "Section:"
        'SectionList
        Me.SectionList.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SectionList.AutoCompleteDisplayMember = Nothing
        Me.SectionList.AutoCompleteValueMember = Nothing
        Me.SectionList.DropDownSizingMode = Telerik.WinControls.UI.SizingMode.UpDownAndRightBottom
        Me.SectionList.Location = New System.Drawing.Point(208, 64)
        Me.SectionList.Name = "SectionList"
        Me.SectionList.RootElement.UseDefaultDisabledPaint = True
        Me.SectionList.Size = New System.Drawing.Size(513, 20)
        Me.SectionList.TabIndex = 534
        'lblProjectPointsOnly
        Me.lblProjectPointsOnly.Location = New System.Drawing.Point(15, 481)
        Me.lblProjectPointsOnly.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.lblProjectPointsOnly.Name = "lblProjectPointsOnly"
        Me.lblProjectPointsOnly.Size = New System.Drawing.Size(106, 18)
        Me.lblProjectPointsOnly.TabIndex = 541
        Me.lblProjectPointsOnly.Text = "Project Points Only?"
        'ProjectPointsOnly
        Me.ProjectPointsOnly.Location = New System.Drawing.Point(208, 484)
        Me.ProjectPointsOnly.Name = "ProjectPointsOnly"
        Me.ProjectPointsOnly.Size = New System.Drawing.Size(15, 15)
        Me.ProjectPointsOnly.TabIndex = 540
        'lblSectionDrawingId
        Me.lblSectionDrawingId.Location = New System.Drawing.Point(15, 599)
        Me.lblSectionDrawingId.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.lblSectionDrawingId.Name = "lblSectionDrawingId"
        Me.lblSectionDrawingId.Size = New System.Drawing.Size(108, 18)
        Me.lblSectionDrawingId.TabIndex = 543
        Me.lblSectionDrawingId.Text = "DrawingId - Section:"
        'SectionDrawingList
        Me.SectionDrawingList.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SectionDrawingList.AutoCompleteDisplayMember = Nothing
        Me.SectionDrawingList.AutoCompleteValueMember = Nothing
        Me.SectionDrawingList.DropDownSizingMode = Telerik.WinControls.UI.SizingMode.UpDownAndRightBottom
        Me.SectionDrawingList.Location = New System.Drawing.Point(208, 599)
        Me.SectionDrawingList.Name = "SectionDrawingList"
        Me.SectionDrawingList.RootElement.UseDefaultDisabledPaint = True
        Me.SectionDrawingList.Size = New System.Drawing.Size(513, 20)
        Me.SectionDrawingList.TabIndex = 542
        'lblPointDrawingId
        Me.lblPointDrawingId.Location = New System.Drawing.Point(15, 625)
        Me.lblPointDrawingId.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.lblPointDrawingId.Name = "lblPointDrawingId"
        Me.lblPointDrawingId.Size = New System.Drawing.Size(101, 18)
        Me.lblPointDrawingId.TabIndex = 545
        Me.lblPointDrawingId.Text = "DrawingId - Points:"
        'PointDrawingList
        Me.PointDrawingList.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PointDrawingList.AutoCompleteDisplayMember = Nothing
        Me.PointDrawingList.AutoCompleteValueMember = Nothing
        Me.PointDrawingList.DropDownSizingMode = Telerik.WinControls.UI.SizingMode.UpDownAndRightBottom
        Me.PointDrawingList.Location = New System.Drawing.Point(208, 625)
        Me.PointDrawingList.Name = "PointDrawingList"
        Me.PointDrawingList.RootElement.UseDefaultDisabledPaint = True
        Me.PointDrawingList.Size = New System.Drawing.Size(513, 20)
        Me.PointDrawingList.TabIndex = 544
        'PointSearchMethodList
        Me.PointSearchMethodList.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PointSearchMethodList.AutoCompleteDisplayMember = Nothing
        Me.PointSearchMethodList.AutoCompleteValueMember = Nothing
        Me.PointSearchMethodList.DropDownSizingMode = Telerik.WinControls.UI.SizingMode.UpDownAndRightBottom
        Me.PointSearchMethodList.Location = New System.Drawing.Point(208, 92)
        Me.PointSearchMethodList.Name = "PointSearchMethodList"
        Me.PointSearchMethodList.RootElement.UseDefaultDisabledPaint = True
        Me.PointSearchMethodList.Size = New System.Drawing.Size(513, 20)
        Me.PointSearchMethodList.TabIndex = 547
        'lblPointSearchMethod
        Me.lblPointSearchMethod.Location = New System.Drawing.Point(15, 92)
        Me.lblPointSearchMethod.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.lblPointSearchMethod.Name = "lblPointSearchMethod"
        Me.lblPointSearchMethod.Size = New System.Drawing.Size(114, 18)
        Me.lblPointSearchMethod.TabIndex = 548
        Me.lblPointSearchMethod.Text = "Point Search Method:"
        'lblAlignment
        Me.lblAlignment.Location = New System.Drawing.Point(15, 118)
        Me.lblAlignment.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.lblAlignment.Name = "lblAlignment"
        Me.lblAlignment.Size = New System.Drawing.Size(60, 18)
        Me.lblAlignment.TabIndex = 550
        Me.lblAlignment.Text = "Alignment:"
        'AlignmentList
        Me.AlignmentList.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.AlignmentList.AutoCompleteDisplayMember = Nothing
        Me.AlignmentList.AutoCompleteValueMember = Nothing
        Me.AlignmentList.DropDownSizingMode = Telerik.WinControls.UI.SizingMode.UpDownAndRightBottom
        Me.AlignmentList.Location = New System.Drawing.Point(208, 118)
        Me.AlignmentList.Name = "AlignmentList"
        Me.AlignmentList.RootElement.UseDefaultDisabledPaint = True
        Me.AlignmentList.Size = New System.Drawing.Size(513, 20)
        Me.AlignmentList.TabIndex = 549
        'Overwrite
        Me.Overwrite.Location = New System.Drawing.Point(208, 531)
        Me.Overwrite.Name = "Overwrite"
        Me.Overwrite.Size = New System.Drawing.Size(15, 15)
        Me.Overwrite.TabIndex = 554
        'bNew
        Me.bNew.Location = New System.Drawing.Point(12, 685)
        Me.bNew.Name = "bNew"
        Me.bNew.Size = New System.Drawing.Size(69, 24)
        Me.bNew.TabIndex = 555
        Me.bNew.Text = "New"
        'X1
        Me.X1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.X1.Location = New System.Drawing.Point(208, 196)
        Me.X1.Name = "X1"
        Me.X1.RootElement.UseDefaultDisabledPaint = True
        Me.X1.Size = New System.Drawing.Size(513, 20)
        Me.X1.TabIndex = 557
        'lblX1
        Me.lblX1.Location = New System.Drawing.Point(15, 198)
        Me.lblX1.Name = "lblX1"
        Me.lblX1.Size = New System.Drawing.Size(50, 16)
        Me.lblX1.TabIndex = 556
        Me.lblX1.Text = "X1:"
        'Y1
        Me.Y1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Y1.Location = New System.Drawing.Point(208, 222)
        Me.Y1.Name = "Y1"
        Me.Y1.RootElement.UseDefaultDisabledPaint = True
        Me.Y1.Size = New System.Drawing.Size(513, 20)
        Me.Y1.TabIndex = 559
        'lblY1
        Me.lblY1.Location = New System.Drawing.Point(15, 224)
        Me.lblY1.Name = "lblY1"
        Me.lblY1.Size = New System.Drawing.Size(50, 16)
        Me.lblY1.TabIndex = 558
        Me.lblY1.Text = "Y1:"
        'X2
        Me.X2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.X2.Location = New System.Drawing.Point(208, 248)
        Me.X2.Name = "X2"
        Me.X2.RootElement.UseDefaultDisabledPaint = True
        Me.X2.Size = New System.Drawing.Size(513, 20)
        Me.X2.TabIndex = 561
        'lblX2
        Me.lblX2.Location = New System.Drawing.Point(15, 250)
        Me.lblX2.Name = "lblX2"
        Me.lblX2.Size = New System.Drawing.Size(50, 16)
        Me.lblX2.TabIndex = 560
        Me.lblX2.Text = "X2:"
        'Y2
        Me.Y2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Y2.Location = New System.Drawing.Point(208, 274)
        Me.Y2.Name = "Y2"
        Me.Y2.RootElement.UseDefaultDisabledPaint = True
        Me.Y2.Size = New System.Drawing.Size(513, 20)
        Me.Y2.TabIndex = 563
        'lblY2
        Me.lblY2.Location = New System.Drawing.Point(15, 276)
        Me.lblY2.Name = "lblY2"
        Me.lblY2.Size = New System.Drawing.Size(50, 16)
        Me.lblY2.TabIndex = 562
        Me.lblY2.Text = "Y2:"
        'bDelete
        Me.bDelete.Location = New System.Drawing.Point(87, 685)
        Me.bDelete.Name = "bDelete"
        Me.bDelete.Size = New System.Drawing.Size(69, 24)
        Me.bDelete.TabIndex = 564
        Me.bDelete.Text = "Delete"
        'bDisplay
        Me.bDisplay.Location = New System.Drawing.Point(179, 685)
        Me.bDisplay.Name = "bDisplay"
        Me.bDisplay.Size = New System.Drawing.Size(81, 24)
        Me.bDisplay.TabIndex = 565
        Me.bDisplay.Text = "Display"
        'Station2
        Me.Station2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Station2.Location = New System.Drawing.Point(208, 170)
        Me.Station2.Name = "Station2"
        Me.Station2.RootElement.UseDefaultDisabledPaint = True
        Me.Station2.Size = New System.Drawing.Size(513, 20)
        Me.Station2.TabIndex = 569
        'lblStation2
        Me.lblStation2.Location = New System.Drawing.Point(15, 172)
        Me.lblStation2.Name = "lblStation2"
        Me.lblStation2.Size = New System.Drawing.Size(90, 16)
        Me.lblStation2.TabIndex = 568
        Me.lblStation2.Text = "Station 2:"
        'Station1
        Me.Station1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Station1.Location = New System.Drawing.Point(208, 144)
        Me.Station1.Name = "Station1"
        Me.Station1.RootElement.UseDefaultDisabledPaint = True
        Me.Station1.Size = New System.Drawing.Size(513, 20)
        Me.Station1.TabIndex = 567
        'lblStation1
        Me.lblStation1.Location = New System.Drawing.Point(15, 146)
        Me.lblStation1.Name = "lblStation1"
        Me.lblStation1.Size = New System.Drawing.Size(90, 16)
        Me.lblStation1.TabIndex = 566
        Me.lblStation1.Text = "Station 1:"
        'lblSubSectionType
        Me.lblSubSectionType.Location = New System.Drawing.Point(15, 328)
        Me.lblSubSectionType.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.lblSubSectionType.Name = "lblSubSectionType"
        Me.lblSubSectionType.Size = New System.Drawing.Size(95, 18)
        Me.lblSubSectionType.TabIndex = 571
        Me.lblSubSectionType.Text = "Sub Section Type:"
        'lblDistance2
        Me.lblDistance2.Location = New System.Drawing.Point(15, 380)
        Me.lblDistance2.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.lblDistance2.Name = "lblDistance2"
        Me.lblDistance2.Size = New System.Drawing.Size(178, 18)
        Me.lblDistance2.TabIndex = 573
        Me.lblDistance2.Text = "Cross Section - Distance Right [m]:"
        'Distance2List
        Me.Distance2List.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Distance2List.AutoCompleteDisplayMember = Nothing
        Me.Distance2List.AutoCompleteValueMember = Nothing
        Me.Distance2List.DropDownSizingMode = Telerik.WinControls.UI.SizingMode.UpDownAndRightBottom
        Me.Distance2List.Location = New System.Drawing.Point(208, 380)
        Me.Distance2List.Name = "Distance2List"
        Me.Distance2List.RootElement.UseDefaultDisabledPaint = True
        Me.Distance2List.Size = New System.Drawing.Size(513, 20)
        Me.Distance2List.TabIndex = 572
        'lblAlternativeDB
        Me.lblAlternativeDB.Location = New System.Drawing.Point(15, 573)
        Me.lblAlternativeDB.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.lblAlternativeDB.Name = "lblAlternativeDB"
        Me.lblAlternativeDB.Size = New System.Drawing.Size(112, 18)
        Me.lblAlternativeDB.TabIndex = 575
        Me.lblAlternativeDB.Text = "Alternative Database:"
        'AlternativeDBList
        Me.AlternativeDBList.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.AlternativeDBList.AutoCompleteDisplayMember = Nothing
        Me.AlternativeDBList.AutoCompleteValueMember = Nothing
        Me.AlternativeDBList.DropDownSizingMode = Telerik.WinControls.UI.SizingMode.UpDownAndRightBottom
        Me.AlternativeDBList.Location = New System.Drawing.Point(208, 573)
        Me.AlternativeDBList.Name = "AlternativeDBList"
        Me.AlternativeDBList.RootElement.UseDefaultDisabledPaint = True
        Me.AlternativeDBList.Size = New System.Drawing.Size(513, 20)
        Me.AlternativeDBList.TabIndex = 574
        'lblOverWrite
        Me.lblOverWrite.Location = New System.Drawing.Point(15, 528)
        Me.lblOverWrite.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.lblOverWrite.Name = "lblOverWrite"
        Me.lblOverWrite.Size = New System.Drawing.Size(135, 18)
        Me.lblOverWrite.TabIndex = 578
        Me.lblOverWrite.Text = "Overwrite Existing Points?"
        'PointCount
        Me.PointCount.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PointCount.Location = New System.Drawing.Point(652, 651)
        Me.PointCount.Name = "PointCount"
        Me.PointCount.RootElement.UseDefaultDisabledPaint = True
        Me.PointCount.Size = New System.Drawing.Size(69, 20)
        Me.PointCount.TabIndex = 579
        Me.PointCount.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        'lblPointCount
        Me.lblPointCount.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblPointCount.Location = New System.Drawing.Point(577, 652)
        Me.lblPointCount.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.lblPointCount.Name = "lblPointCount"
        Me.lblPointCount.Size = New System.Drawing.Size(39, 18)
        Me.lblPointCount.TabIndex = 580
        Me.lblPointCount.Text = "Points:"
        'lblOverlap
        Me.lblOverlap.Location = New System.Drawing.Point(15, 458)
        Me.lblOverlap.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.lblOverlap.Name = "lblOverlap"
        Me.lblOverlap.Size = New System.Drawing.Size(137, 18)
        Me.lblOverlap.TabIndex = 582
        Me.lblOverlap.Text = "Sub Section - Overlap [m]:"
        'OverlapList
        Me.OverlapList.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.OverlapList.AutoCompleteDisplayMember = Nothing
        Me.OverlapList.AutoCompleteValueMember = Nothing
        Me.OverlapList.DropDownSizingMode = Telerik.WinControls.UI.SizingMode.UpDownAndRightBottom
        Me.OverlapList.Location = New System.Drawing.Point(208, 458)
        Me.OverlapList.Name = "OverlapList"
        Me.OverlapList.RootElement.UseDefaultDisabledPaint = True
        Me.OverlapList.Size = New System.Drawing.Size(513, 20)
        Me.OverlapList.TabIndex = 581
        'SubSectionTypeList
        Me.SubSectionTypeList.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SubSectionTypeList.AutoCompleteDisplayMember = Nothing
        Me.SubSectionTypeList.AutoCompleteValueMember = Nothing
        Me.SubSectionTypeList.DropDownSizingMode = Telerik.WinControls.UI.SizingMode.UpDownAndRightBottom
        Me.SubSectionTypeList.Location = New System.Drawing.Point(208, 328)
        Me.SubSectionTypeList.Name = "SubSectionTypeList"
        Me.SubSectionTypeList.RootElement.UseDefaultDisabledPaint = True
        Me.SubSectionTypeList.Size = New System.Drawing.Size(513, 20)
        Me.SubSectionTypeList.TabIndex = 583
        'lblAddZDTM
        Me.lblAddZDTM.Location = New System.Drawing.Point(15, 549)
        Me.lblAddZDTM.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.lblAddZDTM.Name = "lblAddZDTM"
        Me.lblAddZDTM.Size = New System.Drawing.Size(121, 18)
        Me.lblAddZDTM.TabIndex = 585
        Me.lblAddZDTM.Text = "Add Levels From DTM?"
        'AddZDTM
        Me.AddZDTM.Location = New System.Drawing.Point(208, 552)
        Me.AddZDTM.Name = "AddZDTM"
        Me.AddZDTM.Size = New System.Drawing.Size(15, 15)
        Me.AddZDTM.TabIndex = 584
        'lblDistance1
        Me.lblDistance1.Location = New System.Drawing.Point(15, 354)
        Me.lblDistance1.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.lblDistance1.Name = "lblDistance1"
        Me.lblDistance1.Size = New System.Drawing.Size(171, 18)
        Me.lblDistance1.TabIndex = 587
        Me.lblDistance1.Text = "Cross Section - Distance Left [m]:"
        'Distance1List
        Me.Distance1List.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Distance1List.AutoCompleteDisplayMember = Nothing
        Me.Distance1List.AutoCompleteValueMember = Nothing
        Me.Distance1List.DropDownSizingMode = Telerik.WinControls.UI.SizingMode.UpDownAndRightBottom
        Me.Distance1List.Location = New System.Drawing.Point(208, 354)
        Me.Distance1List.Name = "Distance1List"
        Me.Distance1List.RootElement.UseDefaultDisabledPaint = True
        Me.Distance1List.Size = New System.Drawing.Size(513, 20)
        Me.Distance1List.TabIndex = 586
        'lblStationIncrement
        Me.lblStationIncrement.Location = New System.Drawing.Point(15, 432)
        Me.lblStationIncrement.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.lblStationIncrement.Name = "lblStationIncrement"
        Me.lblStationIncrement.Size = New System.Drawing.Size(149, 18)
        Me.lblStationIncrement.TabIndex = 589
        Me.lblStationIncrement.Text = "Sub Section - Increment [m]:"
        'StationIncrementList
        Me.StationIncrementList.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.StationIncrementList.AutoCompleteDisplayMember = Nothing
        Me.StationIncrementList.AutoCompleteValueMember = Nothing
        Me.StationIncrementList.DropDownSizingMode = Telerik.WinControls.UI.SizingMode.UpDownAndRightBottom
        Me.StationIncrementList.Location = New System.Drawing.Point(208, 432)
        Me.StationIncrementList.Name = "StationIncrementList"
        Me.StationIncrementList.RootElement.UseDefaultDisabledPaint = True
        Me.StationIncrementList.Size = New System.Drawing.Size(513, 20)
        Me.StationIncrementList.TabIndex = 588
        'lblDistance3
        Me.lblDistance3.Location = New System.Drawing.Point(15, 406)
        Me.lblDistance3.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.lblDistance3.Name = "lblDistance3"
        Me.lblDistance3.Size = New System.Drawing.Size(185, 18)
        Me.lblDistance3.TabIndex = 591
        Me.lblDistance3.Text = "Cross Section - Search Distance [m]:"
        'Distance3List
        Me.Distance3List.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Distance3List.AutoCompleteDisplayMember = Nothing
        Me.Distance3List.AutoCompleteValueMember = Nothing
        Me.Distance3List.DropDownSizingMode = Telerik.WinControls.UI.SizingMode.UpDownAndRightBottom
        Me.Distance3List.Location = New System.Drawing.Point(208, 406)
        Me.Distance3List.Name = "Distance3List"
        Me.Distance3List.RootElement.UseDefaultDisabledPaint = True
        Me.Distance3List.Size = New System.Drawing.Size(513, 20)
        Me.Distance3List.TabIndex = 590
        'CoordinatesList
        Me.CoordinatesList.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CoordinatesList.AutoCompleteDisplayMember = Nothing
        Me.CoordinatesList.AutoCompleteValueMember = Nothing
        Me.CoordinatesList.DropDownSizingMode = Telerik.WinControls.UI.SizingMode.UpDownAndRightBottom
        Me.CoordinatesList.Location = New System.Drawing.Point(208, 505)
        Me.CoordinatesList.Name = "CoordinatesList"
        Me.CoordinatesList.RootElement.UseDefaultDisabledPaint = True
        Me.CoordinatesList.Size = New System.Drawing.Size(513, 20)
        Me.CoordinatesList.TabIndex = 593
        'lblCoordinates
        Me.lblCoordinates.Location = New System.Drawing.Point(15, 505)
        Me.lblCoordinates.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.lblCoordinates.Name = "lblCoordinates"
        Me.lblCoordinates.Size = New System.Drawing.Size(69, 18)
        Me.lblCoordinates.TabIndex = 592
        Me.lblCoordinates.Text = "Coordinates:"
        'bAddPointsToAlignment
        Me.bAddPointsToAlignment.Location = New System.Drawing.Point(266, 685)
        Me.bAddPointsToAlignment.Name = "bAddPointsToAlignment"
        Me.bAddPointsToAlignment.Size = New System.Drawing.Size(150, 24)
        Me.bAddPointsToAlignment.TabIndex = 594
        Me.bAddPointsToAlignment.Text = "Add Points to Alignment"
        Me.bAddPointsToAlignment.Visible = False
        'bAddEndPoints
        Me.bAddEndPoints.Location = New System.Drawing.Point(266, 715)
        Me.bAddEndPoints.Name = "bAddEndPoints"
        Me.bAddEndPoints.Size = New System.Drawing.Size(150, 24)
        Me.bAddEndPoints.TabIndex = 595
        Me.bAddEndPoints.Text = "Add End Points"
        'FormAddSection
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(733, 767)
        Me.Controls.Add(Me.bAddEndPoints)
        Me.Controls.Add(Me.bAddPointsToAlignment)
        Me.Controls.Add(Me.CoordinatesList)
        Me.Controls.Add(Me.lblCoordinates)
        Me.Controls.Add(Me.lblDistance3)
        Me.Controls.Add(Me.Distance3List)
        Me.Controls.Add(Me.lblStationIncrement)
        Me.Controls.Add(Me.StationIncrementList)
        Me.Controls.Add(Me.lblDistance1)
        Me.Controls.Add(Me.Distance1List)
        Me.Controls.Add(Me.lblAddZDTM)
        Me.Controls.Add(Me.AddZDTM)
        Me.Controls.Add(Me.SubSectionTypeList)
        Me.Controls.Add(Me.lblOverlap)
        Me.Controls.Add(Me.OverlapList)
        Me.Controls.Add(Me.lblPointCount)
        Me.Controls.Add(Me.PointCount)
        Me.Controls.Add(Me.lblOverWrite)
        Me.Controls.Add(Me.lblAlternativeDB)
        Me.Controls.Add(Me.AlternativeDBList)
        Me.Controls.Add(Me.lblDistance2)
        Me.Controls.Add(Me.Distance2List)
        Me.Controls.Add(Me.lblSubSectionType)
        Me.Controls.Add(Me.Station2)
        Me.Controls.Add(Me.lblStation2)
        Me.Controls.Add(Me.Station1)
        Me.Controls.Add(Me.lblStation1)
        Me.Controls.Add(Me.bDisplay)
        Me.Controls.Add(Me.bDelete)
        Me.Controls.Add(Me.Y2)
        Me.Controls.Add(Me.lblY2)
        Me.Controls.Add(Me.X2)
        Me.Controls.Add(Me.lblX2)
        Me.Controls.Add(Me.Y1)
        Me.Controls.Add(Me.lblY1)
        Me.Controls.Add(Me.X1)
        Me.Controls.Add(Me.lblX1)
        Me.Controls.Add(Me.bNew)
        Me.Controls.Add(Me.Overwrite)
        Me.Controls.Add(Me.lblAlignment)
        Me.Controls.Add(Me.AlignmentList)
        Me.Controls.Add(Me.lblPointSearchMethod)
        Me.Controls.Add(Me.PointSearchMethodList)
        Me.Controls.Add(Me.lblPointDrawingId)
        Me.Controls.Add(Me.PointDrawingList)
        Me.Controls.Add(Me.lblSectionDrawingId)
        Me.Controls.Add(Me.SectionDrawingList)
        Me.Controls.Add(Me.lblProjectPointsOnly)
        Me.Controls.Add(Me.ProjectPointsOnly)
        Me.Controls.Add(Me.lblSection)
        Me.Controls.Add(Me.SectionList)
        Me.Controls.Add(Me.lblSearchDistance)
        Me.Controls.Add(Me.DBList)
        Me.Controls.Add(Me.lblDB)
        Me.Controls.Add(Me.SearchDistanceList)
        Me.Controls.Add(Me.lblOpenDrawing)
        Me.Controls.Add(Me.OpenDrawing)
        Me.Controls.Add(Me.lblProject)
        Me.Controls.Add(Me.ProjectList)
        Me.Controls.Add(Me.bSearch)
        Me.Controls.Add(Me.bExit)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(400, 451)
        Me.Name = "FormAddSection"
        Me.Text = "FormAddSection"
        CType(Me.bSearch, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bExit, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SearchDistanceList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblOpenDrawing, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.OpenDrawing, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblProject, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ProjectList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DBList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblDB, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblSearchDistance, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblSection, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SectionList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblProjectPointsOnly, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ProjectPointsOnly, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblSectionDrawingId, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SectionDrawingList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblPointDrawingId, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PointDrawingList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PointSearchMethodList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblPointSearchMethod, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblAlignment, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.AlignmentList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Overwrite, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bNew, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.X1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Y1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.X2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Y2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bDelete, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bDisplay, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Station2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Station1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblSubSectionType, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblDistance2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Distance2List, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblAlternativeDB, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.AlternativeDBList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblOverWrite, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PointCount, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblPointCount, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblOverlap, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.OverlapList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SubSectionTypeList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblAddZDTM, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.AddZDTM, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblDistance1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Distance1List, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblStationIncrement, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.StationIncrementList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblDistance3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Distance3List, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CoordinatesList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblCoordinates, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bAddPointsToAlignment, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bAddEndPoints, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
