<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormAddArea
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormAddArea))
        Me.bDigitize = New Telerik.WinControls.UI.RadButton()
        Me.bExit = New Telerik.WinControls.UI.RadButton()
        Me.lblProject = New Telerik.WinControls.UI.RadLabel()
        Me.ProjectList = New Telerik.WinControls.UI.RadDropDownList()
        Me.DBList = New Telerik.WinControls.UI.RadDropDownList()
        Me.lblDB = New Telerik.WinControls.UI.RadLabel()
        Me.lblArea = New Telerik.WinControls.UI.RadLabel()
        Me.AreaList = New Telerik.WinControls.UI.RadDropDownList()
        Me.bNew = New Telerik.WinControls.UI.RadButton()
        Me.bDelete = New Telerik.WinControls.UI.RadButton()
        Me.bUpdate = New Telerik.WinControls.UI.RadButton()
        Me.AreaName = New Telerik.WinControls.UI.RadTextBox()
        Me.YMax = New Telerik.WinControls.UI.RadTextBox()
        Me.XMax = New Telerik.WinControls.UI.RadTextBox()
        Me.YMin = New Telerik.WinControls.UI.RadTextBox()
        Me.XMin = New Telerik.WinControls.UI.RadTextBox()
        Me.bDisplay = New Telerik.WinControls.UI.RadButton()
        Me.lblDrawingId = New Telerik.WinControls.UI.RadLabel()
        Me.DrawingList = New Telerik.WinControls.UI.RadDropDownList()
        Me.lblRectangular = New Telerik.WinControls.UI.RadLabel()
        Me.Rectangular = New Telerik.WinControls.UI.RadCheckBox()
        Me.LblAreaName = New Telerik.WinControls.UI.RadLabel()
        Me.LblXMin = New Telerik.WinControls.UI.RadLabel()
        Me.LblYMin = New Telerik.WinControls.UI.RadLabel()
        Me.LblXMax = New Telerik.WinControls.UI.RadLabel()
        Me.LblYMax = New Telerik.WinControls.UI.RadLabel()
        Me.Overwrite = New Telerik.WinControls.UI.RadCheckBox()
        Me.lblProjectPointsOnly = New Telerik.WinControls.UI.RadLabel()
        Me.ProjectPointsOnly = New Telerik.WinControls.UI.RadCheckBox()
        Me.lblOverWrite = New Telerik.WinControls.UI.RadLabel()
        Me.lblOpenDrawing = New Telerik.WinControls.UI.RadLabel()
        Me.OpenDrawing = New Telerik.WinControls.UI.RadCheckBox()
        Me.LblSelectionList = New Telerik.WinControls.UI.RadLabel()
        Me.SelectionList = New Telerik.WinControls.UI.RadDropDownList()
        Me.lblPointCount = New Telerik.WinControls.UI.RadLabel()
        Me.PointCount = New Telerik.WinControls.UI.RadTextBox()
        Me.CoordinatesList = New Telerik.WinControls.UI.RadDropDownList()
        Me.lblCoordinates = New Telerik.WinControls.UI.RadLabel()
        CType(Me.bDigitize, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bExit, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblProject, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ProjectList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DBList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblDB, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblArea, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.AreaList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bNew, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bDelete, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bUpdate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.AreaName, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.YMax, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.XMax, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.YMin, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.XMin, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bDisplay, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblDrawingId, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DrawingList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblRectangular, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Rectangular, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LblAreaName, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LblXMin, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LblYMin, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LblXMax, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LblYMax, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Overwrite, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblProjectPointsOnly, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ProjectPointsOnly, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblOverWrite, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblOpenDrawing, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.OpenDrawing, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LblSelectionList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SelectionList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblPointCount, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PointCount, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CoordinatesList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblCoordinates, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'bDigitize
        '
        Me.bDigitize.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bDigitize.Location = New System.Drawing.Point(353, 390)
        Me.bDigitize.Name = "bDigitize"
        Me.bDigitize.Size = New System.Drawing.Size(69, 24)
        Me.bDigitize.TabIndex = 495
        Me.bDigitize.Text = "Digitize"
        '
        'bExit
        '
        Me.bExit.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bExit.Location = New System.Drawing.Point(428, 390)
        Me.bExit.Name = "bExit"
        Me.bExit.Size = New System.Drawing.Size(69, 24)
        Me.bExit.TabIndex = 494
        Me.bExit.Text = "Exit"
        '
        'lblProject
        '
        Me.lblProject.Location = New System.Drawing.Point(13, 38)
        Me.lblProject.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.lblProject.Name = "lblProject"
        Me.lblProject.Size = New System.Drawing.Size(43, 18)
        Me.lblProject.TabIndex = 517
        Me.lblProject.Text = "Project:"
        '
        'ProjectList
        '
        Me.ProjectList.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ProjectList.AutoCompleteDisplayMember = Nothing
        Me.ProjectList.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.ProjectList.AutoCompleteValueMember = Nothing
        Me.ProjectList.DropDownSizingMode = CType((Telerik.WinControls.UI.SizingMode.RightBottom Or Telerik.WinControls.UI.SizingMode.UpDown), Telerik.WinControls.UI.SizingMode)
        Me.ProjectList.Location = New System.Drawing.Point(171, 38)
        Me.ProjectList.Name = "ProjectList"
        Me.ProjectList.RootElement.UseDefaultDisabledPaint = True
        Me.ProjectList.Size = New System.Drawing.Size(324, 20)
        Me.ProjectList.TabIndex = 516
        '
        'DBList
        '
        Me.DBList.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DBList.AutoCompleteDisplayMember = Nothing
        Me.DBList.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.DBList.AutoCompleteValueMember = Nothing
        Me.DBList.DropDownSizingMode = CType((Telerik.WinControls.UI.SizingMode.RightBottom Or Telerik.WinControls.UI.SizingMode.UpDown), Telerik.WinControls.UI.SizingMode)
        Me.DBList.Location = New System.Drawing.Point(171, 12)
        Me.DBList.Name = "DBList"
        Me.DBList.RootElement.UseDefaultDisabledPaint = True
        Me.DBList.Size = New System.Drawing.Size(324, 20)
        Me.DBList.TabIndex = 532
        '
        'lblDB
        '
        Me.lblDB.Location = New System.Drawing.Point(13, 12)
        Me.lblDB.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.lblDB.Name = "lblDB"
        Me.lblDB.Size = New System.Drawing.Size(55, 18)
        Me.lblDB.TabIndex = 531
        Me.lblDB.Text = "Database:"
        '
        'lblArea
        '
        Me.lblArea.Location = New System.Drawing.Point(13, 64)
        Me.lblArea.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.lblArea.Name = "lblArea"
        Me.lblArea.Size = New System.Drawing.Size(32, 18)
        Me.lblArea.TabIndex = 550
        Me.lblArea.Text = "Area:"
        '
        'AreaList
        '
        Me.AreaList.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.AreaList.AutoCompleteDisplayMember = Nothing
        Me.AreaList.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.AreaList.AutoCompleteValueMember = Nothing
        Me.AreaList.DropDownSizingMode = CType((Telerik.WinControls.UI.SizingMode.RightBottom Or Telerik.WinControls.UI.SizingMode.UpDown), Telerik.WinControls.UI.SizingMode)
        Me.AreaList.Location = New System.Drawing.Point(171, 64)
        Me.AreaList.Name = "AreaList"
        Me.AreaList.RootElement.UseDefaultDisabledPaint = True
        Me.AreaList.Size = New System.Drawing.Size(324, 20)
        Me.AreaList.TabIndex = 549
        '
        'bNew
        '
        Me.bNew.Location = New System.Drawing.Point(15, 390)
        Me.bNew.Name = "bNew"
        Me.bNew.Size = New System.Drawing.Size(69, 24)
        Me.bNew.TabIndex = 555
        Me.bNew.Text = "New"
        '
        'bDelete
        '
        Me.bDelete.Location = New System.Drawing.Point(90, 390)
        Me.bDelete.Name = "bDelete"
        Me.bDelete.Size = New System.Drawing.Size(69, 24)
        Me.bDelete.TabIndex = 564
        Me.bDelete.Text = "Delete"
        '
        'bUpdate
        '
        Me.bUpdate.Location = New System.Drawing.Point(173, 390)
        Me.bUpdate.Name = "bUpdate"
        Me.bUpdate.Size = New System.Drawing.Size(99, 24)
        Me.bUpdate.TabIndex = 572
        Me.bUpdate.TabStop = False
        Me.bUpdate.Text = "Update / Search"
        '
        'AreaName
        '
        Me.AreaName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.AreaName.Location = New System.Drawing.Point(171, 90)
        Me.AreaName.Name = "AreaName"
        Me.AreaName.RootElement.UseDefaultDisabledPaint = True
        Me.AreaName.Size = New System.Drawing.Size(324, 20)
        Me.AreaName.TabIndex = 574
        '
        'YMax
        '
        Me.YMax.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.YMax.Location = New System.Drawing.Point(171, 194)
        Me.YMax.Name = "YMax"
        Me.YMax.RootElement.UseDefaultDisabledPaint = True
        Me.YMax.Size = New System.Drawing.Size(324, 20)
        Me.YMax.TabIndex = 582
        '
        'XMax
        '
        Me.XMax.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.XMax.Location = New System.Drawing.Point(171, 168)
        Me.XMax.Name = "XMax"
        Me.XMax.RootElement.UseDefaultDisabledPaint = True
        Me.XMax.Size = New System.Drawing.Size(324, 20)
        Me.XMax.TabIndex = 580
        '
        'YMin
        '
        Me.YMin.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.YMin.Location = New System.Drawing.Point(171, 142)
        Me.YMin.Name = "YMin"
        Me.YMin.RootElement.UseDefaultDisabledPaint = True
        Me.YMin.Size = New System.Drawing.Size(324, 20)
        Me.YMin.TabIndex = 578
        '
        'XMin
        '
        Me.XMin.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.XMin.Location = New System.Drawing.Point(171, 116)
        Me.XMin.Name = "XMin"
        Me.XMin.RootElement.UseDefaultDisabledPaint = True
        Me.XMin.Size = New System.Drawing.Size(324, 20)
        Me.XMin.TabIndex = 576
        '
        'bDisplay
        '
        Me.bDisplay.Location = New System.Drawing.Point(278, 390)
        Me.bDisplay.Name = "bDisplay"
        Me.bDisplay.Size = New System.Drawing.Size(69, 24)
        Me.bDisplay.TabIndex = 583
        Me.bDisplay.Text = "Display"
        '
        'lblDrawingId
        '
        Me.lblDrawingId.Location = New System.Drawing.Point(14, 335)
        Me.lblDrawingId.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.lblDrawingId.Name = "lblDrawingId"
        Me.lblDrawingId.Size = New System.Drawing.Size(60, 18)
        Me.lblDrawingId.TabIndex = 585
        Me.lblDrawingId.Text = "DrawingId:"
        '
        'DrawingList
        '
        Me.DrawingList.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DrawingList.AutoCompleteDisplayMember = Nothing
        Me.DrawingList.AutoCompleteValueMember = Nothing
        Me.DrawingList.DropDownSizingMode = CType((Telerik.WinControls.UI.SizingMode.RightBottom Or Telerik.WinControls.UI.SizingMode.UpDown), Telerik.WinControls.UI.SizingMode)
        Me.DrawingList.Location = New System.Drawing.Point(172, 335)
        Me.DrawingList.Name = "DrawingList"
        Me.DrawingList.RootElement.UseDefaultDisabledPaint = True
        Me.DrawingList.Size = New System.Drawing.Size(324, 20)
        Me.DrawingList.TabIndex = 584
        '
        'lblRectangular
        '
        Me.lblRectangular.Location = New System.Drawing.Point(13, 243)
        Me.lblRectangular.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.lblRectangular.Name = "lblRectangular"
        Me.lblRectangular.Size = New System.Drawing.Size(71, 18)
        Me.lblRectangular.TabIndex = 589
        Me.lblRectangular.Text = "Rectangular?"
        '
        'Rectangular
        '
        Me.Rectangular.Location = New System.Drawing.Point(171, 246)
        Me.Rectangular.Name = "Rectangular"
        Me.Rectangular.Size = New System.Drawing.Size(15, 15)
        Me.Rectangular.TabIndex = 588
        '
        'LblAreaName
        '
        Me.LblAreaName.Location = New System.Drawing.Point(13, 92)
        Me.LblAreaName.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.LblAreaName.Name = "LblAreaName"
        Me.LblAreaName.Size = New System.Drawing.Size(61, 18)
        Me.LblAreaName.TabIndex = 590
        Me.LblAreaName.Text = "AreaName:"
        '
        'LblXMin
        '
        Me.LblXMin.Location = New System.Drawing.Point(13, 117)
        Me.LblXMin.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.LblXMin.Name = "LblXMin"
        Me.LblXMin.Size = New System.Drawing.Size(39, 18)
        Me.LblXMin.TabIndex = 591
        Me.LblXMin.Text = "X-Min:"
        '
        'LblYMin
        '
        Me.LblYMin.Location = New System.Drawing.Point(13, 143)
        Me.LblYMin.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.LblYMin.Name = "LblYMin"
        Me.LblYMin.Size = New System.Drawing.Size(39, 18)
        Me.LblYMin.TabIndex = 592
        Me.LblYMin.Text = "Y-Min:"
        '
        'LblXMax
        '
        Me.LblXMax.Location = New System.Drawing.Point(13, 169)
        Me.LblXMax.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.LblXMax.Name = "LblXMax"
        Me.LblXMax.Size = New System.Drawing.Size(41, 18)
        Me.LblXMax.TabIndex = 593
        Me.LblXMax.Text = "X-Max:"
        '
        'LblYMax
        '
        Me.LblYMax.Location = New System.Drawing.Point(13, 195)
        Me.LblYMax.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.LblYMax.Name = "LblYMax"
        Me.LblYMax.Size = New System.Drawing.Size(41, 18)
        Me.LblYMax.TabIndex = 594
        Me.LblYMax.Text = "Y-Max:"
        '
        'Overwrite
        '
        Me.Overwrite.Location = New System.Drawing.Point(172, 314)
        Me.Overwrite.Name = "Overwrite"
        Me.Overwrite.Size = New System.Drawing.Size(15, 15)
        Me.Overwrite.TabIndex = 598
        '
        'lblProjectPointsOnly
        '
        Me.lblProjectPointsOnly.Location = New System.Drawing.Point(13, 264)
        Me.lblProjectPointsOnly.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.lblProjectPointsOnly.Name = "lblProjectPointsOnly"
        Me.lblProjectPointsOnly.Size = New System.Drawing.Size(106, 18)
        Me.lblProjectPointsOnly.TabIndex = 596
        Me.lblProjectPointsOnly.Text = "Project Points Only?"
        '
        'ProjectPointsOnly
        '
        Me.ProjectPointsOnly.Location = New System.Drawing.Point(171, 267)
        Me.ProjectPointsOnly.Name = "ProjectPointsOnly"
        Me.ProjectPointsOnly.Size = New System.Drawing.Size(15, 15)
        Me.ProjectPointsOnly.TabIndex = 595
        '
        'lblOverWrite
        '
        Me.lblOverWrite.Location = New System.Drawing.Point(14, 311)
        Me.lblOverWrite.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.lblOverWrite.Name = "lblOverWrite"
        Me.lblOverWrite.Size = New System.Drawing.Size(135, 18)
        Me.lblOverWrite.TabIndex = 603
        Me.lblOverWrite.Text = "Overwrite Existing Points?"
        '
        'lblOpenDrawing
        '
        Me.lblOpenDrawing.Location = New System.Drawing.Point(14, 361)
        Me.lblOpenDrawing.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.lblOpenDrawing.Name = "lblOpenDrawing"
        Me.lblOpenDrawing.Size = New System.Drawing.Size(84, 18)
        Me.lblOpenDrawing.TabIndex = 605
        Me.lblOpenDrawing.Text = "Open Drawing?"
        '
        'OpenDrawing
        '
        Me.OpenDrawing.Location = New System.Drawing.Point(172, 361)
        Me.OpenDrawing.Name = "OpenDrawing"
        Me.OpenDrawing.Size = New System.Drawing.Size(15, 15)
        Me.OpenDrawing.TabIndex = 604
        '
        'LblSelectionList
        '
        Me.LblSelectionList.Location = New System.Drawing.Point(13, 220)
        Me.LblSelectionList.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.LblSelectionList.Name = "LblSelectionList"
        Me.LblSelectionList.Size = New System.Drawing.Size(54, 18)
        Me.LblSelectionList.TabIndex = 607
        Me.LblSelectionList.Text = "Selection:"
        '
        'SelectionList
        '
        Me.SelectionList.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SelectionList.AutoCompleteDisplayMember = Nothing
        Me.SelectionList.AutoCompleteValueMember = Nothing
        Me.SelectionList.DropDownSizingMode = CType((Telerik.WinControls.UI.SizingMode.RightBottom Or Telerik.WinControls.UI.SizingMode.UpDown), Telerik.WinControls.UI.SizingMode)
        Me.SelectionList.Location = New System.Drawing.Point(171, 220)
        Me.SelectionList.Name = "SelectionList"
        Me.SelectionList.RootElement.UseDefaultDisabledPaint = True
        Me.SelectionList.Size = New System.Drawing.Size(324, 20)
        Me.SelectionList.TabIndex = 606
        '
        'lblPointCount
        '
        Me.lblPointCount.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblPointCount.Location = New System.Drawing.Point(353, 362)
        Me.lblPointCount.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.lblPointCount.Name = "lblPointCount"
        Me.lblPointCount.Size = New System.Drawing.Size(39, 18)
        Me.lblPointCount.TabIndex = 609
        Me.lblPointCount.Text = "Points:"
        '
        'PointCount
        '
        Me.PointCount.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PointCount.Location = New System.Drawing.Point(428, 361)
        Me.PointCount.Name = "PointCount"
        Me.PointCount.RootElement.UseDefaultDisabledPaint = True
        Me.PointCount.Size = New System.Drawing.Size(68, 20)
        Me.PointCount.TabIndex = 608
        Me.PointCount.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'CoordinatesList
        '
        Me.CoordinatesList.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CoordinatesList.AutoCompleteDisplayMember = Nothing
        Me.CoordinatesList.AutoCompleteValueMember = Nothing
        Me.CoordinatesList.DropDownSizingMode = CType((Telerik.WinControls.UI.SizingMode.RightBottom Or Telerik.WinControls.UI.SizingMode.UpDown), Telerik.WinControls.UI.SizingMode)
        Me.CoordinatesList.Location = New System.Drawing.Point(172, 288)
        Me.CoordinatesList.Name = "CoordinatesList"
        Me.CoordinatesList.RootElement.UseDefaultDisabledPaint = True
        Me.CoordinatesList.Size = New System.Drawing.Size(323, 20)
        Me.CoordinatesList.TabIndex = 611
        '
        'lblCoordinates
        '
        Me.lblCoordinates.Location = New System.Drawing.Point(13, 290)
        Me.lblCoordinates.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.lblCoordinates.Name = "lblCoordinates"
        Me.lblCoordinates.Size = New System.Drawing.Size(69, 18)
        Me.lblCoordinates.TabIndex = 610
        Me.lblCoordinates.Text = "Coordinates:"
        '
        'FormAddArea
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(507, 436)
        Me.Controls.Add(Me.CoordinatesList)
        Me.Controls.Add(Me.lblCoordinates)
        Me.Controls.Add(Me.lblPointCount)
        Me.Controls.Add(Me.PointCount)
        Me.Controls.Add(Me.LblSelectionList)
        Me.Controls.Add(Me.SelectionList)
        Me.Controls.Add(Me.lblOpenDrawing)
        Me.Controls.Add(Me.OpenDrawing)
        Me.Controls.Add(Me.lblOverWrite)
        Me.Controls.Add(Me.Overwrite)
        Me.Controls.Add(Me.lblProjectPointsOnly)
        Me.Controls.Add(Me.ProjectPointsOnly)
        Me.Controls.Add(Me.LblYMax)
        Me.Controls.Add(Me.LblXMax)
        Me.Controls.Add(Me.LblYMin)
        Me.Controls.Add(Me.LblXMin)
        Me.Controls.Add(Me.LblAreaName)
        Me.Controls.Add(Me.lblRectangular)
        Me.Controls.Add(Me.Rectangular)
        Me.Controls.Add(Me.lblDrawingId)
        Me.Controls.Add(Me.DrawingList)
        Me.Controls.Add(Me.bDisplay)
        Me.Controls.Add(Me.YMax)
        Me.Controls.Add(Me.XMax)
        Me.Controls.Add(Me.YMin)
        Me.Controls.Add(Me.XMin)
        Me.Controls.Add(Me.AreaName)
        Me.Controls.Add(Me.bUpdate)
        Me.Controls.Add(Me.bDelete)
        Me.Controls.Add(Me.bNew)
        Me.Controls.Add(Me.lblArea)
        Me.Controls.Add(Me.AreaList)
        Me.Controls.Add(Me.DBList)
        Me.Controls.Add(Me.lblDB)
        Me.Controls.Add(Me.lblProject)
        Me.Controls.Add(Me.ProjectList)
        Me.Controls.Add(Me.bDigitize)
        Me.Controls.Add(Me.bExit)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(400, 150)
        Me.Name = "FormAddArea"
        Me.Text = "FormAddArea"
        CType(Me.bDigitize, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bExit, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblProject, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ProjectList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DBList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblDB, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblArea, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.AreaList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bNew, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bDelete, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bUpdate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.AreaName, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.YMax, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.XMax, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.YMin, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.XMin, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bDisplay, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblDrawingId, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DrawingList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblRectangular, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Rectangular, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LblAreaName, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LblXMin, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LblYMin, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LblXMax, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LblYMax, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Overwrite, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblProjectPointsOnly, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ProjectPointsOnly, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblOverWrite, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblOpenDrawing, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.OpenDrawing, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LblSelectionList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SelectionList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblPointCount, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PointCount, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CoordinatesList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblCoordinates, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents bDigitize As Telerik.WinControls.UI.RadButton
    Friend WithEvents bExit As Telerik.WinControls.UI.RadButton
    Friend WithEvents lblProject As Telerik.WinControls.UI.RadLabel
    Friend WithEvents ProjectList As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents DBList As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents lblDB As Telerik.WinControls.UI.RadLabel
    Friend WithEvents lblArea As Telerik.WinControls.UI.RadLabel
    Friend WithEvents AreaList As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents bNew As Telerik.WinControls.UI.RadButton
    Friend WithEvents bDelete As Telerik.WinControls.UI.RadButton
    Friend WithEvents bUpdate As Telerik.WinControls.UI.RadButton
    Friend WithEvents AreaName As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents YMax As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents XMax As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents YMin As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents XMin As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents bDisplay As Telerik.WinControls.UI.RadButton
    Friend WithEvents lblDrawingId As Telerik.WinControls.UI.RadLabel
    Friend WithEvents DrawingList As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents lblRectangular As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Rectangular As Telerik.WinControls.UI.RadCheckBox
    Friend WithEvents LblAreaName As Telerik.WinControls.UI.RadLabel
    Friend WithEvents LblXMin As Telerik.WinControls.UI.RadLabel
    Friend WithEvents LblYMin As Telerik.WinControls.UI.RadLabel
    Friend WithEvents LblXMax As Telerik.WinControls.UI.RadLabel
    Friend WithEvents LblYMax As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Overwrite As Telerik.WinControls.UI.RadCheckBox
    Friend WithEvents lblProjectPointsOnly As Telerik.WinControls.UI.RadLabel
    Friend WithEvents ProjectPointsOnly As Telerik.WinControls.UI.RadCheckBox
    Friend WithEvents lblOverWrite As Telerik.WinControls.UI.RadLabel
    Friend WithEvents lblOpenDrawing As Telerik.WinControls.UI.RadLabel
    Friend WithEvents OpenDrawing As Telerik.WinControls.UI.RadCheckBox
    Friend WithEvents LblSelectionList As Telerik.WinControls.UI.RadLabel
    Friend WithEvents SelectionList As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents lblPointCount As Telerik.WinControls.UI.RadLabel
    Friend WithEvents PointCount As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents CoordinatesList As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents lblCoordinates As Telerik.WinControls.UI.RadLabel
End Class
