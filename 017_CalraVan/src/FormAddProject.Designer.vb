<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormAddProject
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormAddProject))
        Me.bAdd = New Telerik.WinControls.UI.RadButton()
        Me.bExit = New Telerik.WinControls.UI.RadButton()
        Me.lblProject = New Telerik.WinControls.UI.RadLabel()
        Me.ProjectList = New Telerik.WinControls.UI.RadDropDownList()
        Me.lblIncludeProjectPhases = New Telerik.WinControls.UI.RadLabel()
        Me.IncludeProjectPhases = New Telerik.WinControls.UI.RadCheckBox()
        Me.lblIncludeAreas = New Telerik.WinControls.UI.RadLabel()
        Me.IncludeAreas = New Telerik.WinControls.UI.RadCheckBox()
        Me.lblIncludeAlignments = New Telerik.WinControls.UI.RadLabel()
        Me.IncludeAlignments = New Telerik.WinControls.UI.RadCheckBox()
        Me.lblIncludePoints = New Telerik.WinControls.UI.RadLabel()
        Me.IncludePoints = New Telerik.WinControls.UI.RadCheckBox()
        Me.lblIncludeCircles = New Telerik.WinControls.UI.RadLabel()
        Me.IncludeCircles = New Telerik.WinControls.UI.RadCheckBox()
        Me.lblAddSections = New Telerik.WinControls.UI.RadLabel()
        Me.IncludeSections = New Telerik.WinControls.UI.RadCheckBox()
        Me.CircleWidthList = New Telerik.WinControls.UI.RadDropDownList()
        Me.DBList = New Telerik.WinControls.UI.RadDropDownList()
        Me.lblDB = New Telerik.WinControls.UI.RadLabel()
        Me.CircleScaleList = New Telerik.WinControls.UI.RadDropDownList()
        Me.lblCircleWidth = New Telerik.WinControls.UI.RadLabel()
        Me.lblCircleScale = New Telerik.WinControls.UI.RadLabel()
        Me.lblIncludeStrata = New Telerik.WinControls.UI.RadLabel()
        Me.IncludeStrata = New Telerik.WinControls.UI.RadCheckBox()
        Me.lblIncludeIntakes = New Telerik.WinControls.UI.RadLabel()
        Me.IncludeIntakes = New Telerik.WinControls.UI.RadCheckBox()
        Me.lblIncludeWaterLevels = New Telerik.WinControls.UI.RadLabel()
        Me.IncludeWaterLevels = New Telerik.WinControls.UI.RadCheckBox()
        Me.MapList = New Telerik.WinControls.UI.RadDropDownList()
        Me.lblMap = New System.Windows.Forms.Label()
        Me.lblIncludeAnalysisSamples = New Telerik.WinControls.UI.RadLabel()
        Me.IncludeAnalysisSamples = New Telerik.WinControls.UI.RadCheckBox()
        Me.lblUsePrimaryCoordinates = New Telerik.WinControls.UI.RadLabel()
        Me.UsePrimaryCoordinates = New Telerik.WinControls.UI.RadCheckBox()
        CType(Me.bAdd, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bExit, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblProject, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ProjectList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblIncludeProjectPhases, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IncludeProjectPhases, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblIncludeAreas, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IncludeAreas, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblIncludeAlignments, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IncludeAlignments, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblIncludePoints, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IncludePoints, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblIncludeCircles, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IncludeCircles, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblAddSections, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IncludeSections, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CircleWidthList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DBList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblDB, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CircleScaleList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblCircleWidth, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblCircleScale, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblIncludeStrata, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IncludeStrata, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblIncludeIntakes, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IncludeIntakes, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblIncludeWaterLevels, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IncludeWaterLevels, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MapList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblIncludeAnalysisSamples, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IncludeAnalysisSamples, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblUsePrimaryCoordinates, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.UsePrimaryCoordinates, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'bAdd
        '
        Me.bAdd.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bAdd.Location = New System.Drawing.Point(354, 245)
        Me.bAdd.Name = "bAdd"
        Me.bAdd.Size = New System.Drawing.Size(69, 24)
        Me.bAdd.TabIndex = 491
        Me.bAdd.Text = "Add"
        '
        'bExit
        '
        Me.bExit.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bExit.Location = New System.Drawing.Point(429, 245)
        Me.bExit.Name = "bExit"
        Me.bExit.Size = New System.Drawing.Size(69, 24)
        Me.bExit.TabIndex = 490
        Me.bExit.Text = "Exit"
        '
        'lblProject
        '
        Me.lblProject.Location = New System.Drawing.Point(12, 64)
        Me.lblProject.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.lblProject.Name = "lblProject"
        Me.lblProject.Size = New System.Drawing.Size(43, 18)
        Me.lblProject.TabIndex = 493
        Me.lblProject.Text = "Project:"
        '
        'ProjectList
        '
        Me.ProjectList.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ProjectList.AutoCompleteDisplayMember = Nothing
        Me.ProjectList.AutoCompleteValueMember = Nothing
        Me.ProjectList.DropDownSizingMode = Telerik.WinControls.UI.SizingMode.UpDownAndRightBottom
        Me.ProjectList.Location = New System.Drawing.Point(166, 64)
        Me.ProjectList.Name = "ProjectList"
        Me.ProjectList.RootElement.UseDefaultDisabledPaint = True
        Me.ProjectList.Size = New System.Drawing.Size(332, 20)
        Me.ProjectList.TabIndex = 492
        '
        'lblIncludeProjectPhases
        '
        Me.lblIncludeProjectPhases.Location = New System.Drawing.Point(15, 90)
        Me.lblIncludeProjectPhases.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.lblIncludeProjectPhases.Name = "lblIncludeProjectPhases"
        Me.lblIncludeProjectPhases.Size = New System.Drawing.Size(130, 18)
        Me.lblIncludeProjectPhases.TabIndex = 500
        Me.lblIncludeProjectPhases.Text = "- Include Project Phases?"
        '
        'IncludeProjectPhases
        '
        Me.IncludeProjectPhases.Location = New System.Drawing.Point(166, 92)
        Me.IncludeProjectPhases.Name = "IncludeProjectPhases"
        Me.IncludeProjectPhases.Size = New System.Drawing.Size(15, 15)
        Me.IncludeProjectPhases.TabIndex = 499
        '
        'lblIncludeAreas
        '
        Me.lblIncludeAreas.Location = New System.Drawing.Point(15, 108)
        Me.lblIncludeAreas.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.lblIncludeAreas.Name = "lblIncludeAreas"
        Me.lblIncludeAreas.Size = New System.Drawing.Size(86, 18)
        Me.lblIncludeAreas.TabIndex = 502
        Me.lblIncludeAreas.Text = "- Include Areas?"
        '
        'IncludeAreas
        '
        Me.IncludeAreas.Location = New System.Drawing.Point(166, 110)
        Me.IncludeAreas.Name = "IncludeAreas"
        Me.IncludeAreas.Size = New System.Drawing.Size(15, 15)
        Me.IncludeAreas.TabIndex = 501
        '
        'lblIncludeAlignments
        '
        Me.lblIncludeAlignments.Location = New System.Drawing.Point(15, 126)
        Me.lblIncludeAlignments.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.lblIncludeAlignments.Name = "lblIncludeAlignments"
        Me.lblIncludeAlignments.Size = New System.Drawing.Size(110, 18)
        Me.lblIncludeAlignments.TabIndex = 504
        Me.lblIncludeAlignments.Text = "- Include Alignments"
        '
        'IncludeAlignments
        '
        Me.IncludeAlignments.Location = New System.Drawing.Point(166, 128)
        Me.IncludeAlignments.Name = "IncludeAlignments"
        Me.IncludeAlignments.Size = New System.Drawing.Size(15, 15)
        Me.IncludeAlignments.TabIndex = 503
        '
        'lblIncludePoints
        '
        Me.lblIncludePoints.Location = New System.Drawing.Point(15, 144)
        Me.lblIncludePoints.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.lblIncludePoints.Name = "lblIncludePoints"
        Me.lblIncludePoints.Size = New System.Drawing.Size(89, 18)
        Me.lblIncludePoints.TabIndex = 506
        Me.lblIncludePoints.Text = "- Include Points?"
        '
        'IncludePoints
        '
        Me.IncludePoints.Location = New System.Drawing.Point(166, 146)
        Me.IncludePoints.Name = "IncludePoints"
        Me.IncludePoints.Size = New System.Drawing.Size(15, 15)
        Me.IncludePoints.TabIndex = 505
        '
        'lblIncludeCircles
        '
        Me.lblIncludeCircles.Location = New System.Drawing.Point(15, 162)
        Me.lblIncludeCircles.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.lblIncludeCircles.Name = "lblIncludeCircles"
        Me.lblIncludeCircles.Size = New System.Drawing.Size(91, 18)
        Me.lblIncludeCircles.TabIndex = 508
        Me.lblIncludeCircles.Text = "- Include Circles?"
        '
        'IncludeCircles
        '
        Me.IncludeCircles.Location = New System.Drawing.Point(166, 164)
        Me.IncludeCircles.Name = "IncludeCircles"
        Me.IncludeCircles.Size = New System.Drawing.Size(15, 15)
        Me.IncludeCircles.TabIndex = 507
        '
        'lblAddSections
        '
        Me.lblAddSections.Location = New System.Drawing.Point(15, 252)
        Me.lblAddSections.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.lblAddSections.Name = "lblAddSections"
        Me.lblAddSections.Size = New System.Drawing.Size(100, 18)
        Me.lblAddSections.TabIndex = 514
        Me.lblAddSections.Text = "- Include Sections?"
        '
        'IncludeSections
        '
        Me.IncludeSections.Location = New System.Drawing.Point(166, 254)
        Me.IncludeSections.Name = "IncludeSections"
        Me.IncludeSections.Size = New System.Drawing.Size(15, 15)
        Me.IncludeSections.TabIndex = 513
        '
        'CircleWidthList
        '
        Me.CircleWidthList.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CircleWidthList.AutoCompleteDisplayMember = Nothing
        Me.CircleWidthList.AutoCompleteValueMember = Nothing
        Me.CircleWidthList.DropDownSizingMode = Telerik.WinControls.UI.SizingMode.UpDownAndRightBottom
        Me.CircleWidthList.Location = New System.Drawing.Point(354, 90)
        Me.CircleWidthList.Name = "CircleWidthList"
        Me.CircleWidthList.RootElement.UseDefaultDisabledPaint = True
        Me.CircleWidthList.Size = New System.Drawing.Size(144, 20)
        Me.CircleWidthList.TabIndex = 515
        '
        'DBList
        '
        Me.DBList.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DBList.AutoCompleteDisplayMember = Nothing
        Me.DBList.AutoCompleteValueMember = Nothing
        Me.DBList.DropDownSizingMode = Telerik.WinControls.UI.SizingMode.UpDownAndRightBottom
        Me.DBList.Location = New System.Drawing.Point(166, 38)
        Me.DBList.Name = "DBList"
        Me.DBList.RootElement.UseDefaultDisabledPaint = True
        Me.DBList.Size = New System.Drawing.Size(332, 20)
        Me.DBList.TabIndex = 534
        '
        'lblDB
        '
        Me.lblDB.Location = New System.Drawing.Point(12, 38)
        Me.lblDB.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.lblDB.Name = "lblDB"
        Me.lblDB.Size = New System.Drawing.Size(55, 18)
        Me.lblDB.TabIndex = 533
        Me.lblDB.Text = "Database:"
        '
        'CircleScaleList
        '
        Me.CircleScaleList.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CircleScaleList.AutoCompleteDisplayMember = Nothing
        Me.CircleScaleList.AutoCompleteValueMember = Nothing
        Me.CircleScaleList.DropDownSizingMode = Telerik.WinControls.UI.SizingMode.UpDownAndRightBottom
        Me.CircleScaleList.Location = New System.Drawing.Point(354, 116)
        Me.CircleScaleList.Name = "CircleScaleList"
        Me.CircleScaleList.RootElement.UseDefaultDisabledPaint = True
        Me.CircleScaleList.Size = New System.Drawing.Size(144, 20)
        Me.CircleScaleList.TabIndex = 535
        '
        'lblCircleWidth
        '
        Me.lblCircleWidth.Location = New System.Drawing.Point(200, 90)
        Me.lblCircleWidth.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.lblCircleWidth.Name = "lblCircleWidth"
        Me.lblCircleWidth.Size = New System.Drawing.Size(77, 18)
        Me.lblCircleWidth.TabIndex = 536
        Me.lblCircleWidth.Text = "- Circle Width:"
        '
        'lblCircleScale
        '
        Me.lblCircleScale.Location = New System.Drawing.Point(200, 116)
        Me.lblCircleScale.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.lblCircleScale.Name = "lblCircleScale"
        Me.lblCircleScale.Size = New System.Drawing.Size(73, 18)
        Me.lblCircleScale.TabIndex = 537
        Me.lblCircleScale.Text = "- Circle Scale:"
        '
        'lblIncludeStrata
        '
        Me.lblIncludeStrata.Location = New System.Drawing.Point(15, 180)
        Me.lblIncludeStrata.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.lblIncludeStrata.Name = "lblIncludeStrata"
        Me.lblIncludeStrata.Size = New System.Drawing.Size(88, 18)
        Me.lblIncludeStrata.TabIndex = 539
        Me.lblIncludeStrata.Text = "- Include Strata?"
        '
        'IncludeStrata
        '
        Me.IncludeStrata.Location = New System.Drawing.Point(166, 182)
        Me.IncludeStrata.Name = "IncludeStrata"
        Me.IncludeStrata.Size = New System.Drawing.Size(15, 15)
        Me.IncludeStrata.TabIndex = 538
        '
        'lblIncludeIntakes
        '
        Me.lblIncludeIntakes.Location = New System.Drawing.Point(15, 198)
        Me.lblIncludeIntakes.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.lblIncludeIntakes.Name = "lblIncludeIntakes"
        Me.lblIncludeIntakes.Size = New System.Drawing.Size(94, 18)
        Me.lblIncludeIntakes.TabIndex = 541
        Me.lblIncludeIntakes.Text = "- Include Intakes?"
        '
        'IncludeIntakes
        '
        Me.IncludeIntakes.Location = New System.Drawing.Point(166, 200)
        Me.IncludeIntakes.Name = "IncludeIntakes"
        Me.IncludeIntakes.Size = New System.Drawing.Size(15, 15)
        Me.IncludeIntakes.TabIndex = 540
        '
        'lblIncludeWaterLevels
        '
        Me.lblIncludeWaterLevels.Location = New System.Drawing.Point(15, 216)
        Me.lblIncludeWaterLevels.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.lblIncludeWaterLevels.Name = "lblIncludeWaterLevels"
        Me.lblIncludeWaterLevels.Size = New System.Drawing.Size(119, 18)
        Me.lblIncludeWaterLevels.TabIndex = 543
        Me.lblIncludeWaterLevels.Text = "- Include WaterLevels?"
        '
        'IncludeWaterLevels
        '
        Me.IncludeWaterLevels.Location = New System.Drawing.Point(166, 218)
        Me.IncludeWaterLevels.Name = "IncludeWaterLevels"
        Me.IncludeWaterLevels.Size = New System.Drawing.Size(15, 15)
        Me.IncludeWaterLevels.TabIndex = 542
        '
        'MapList
        '
        Me.MapList.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.MapList.AutoCompleteDisplayMember = Nothing
        Me.MapList.AutoCompleteValueMember = Nothing
        Me.MapList.DropDownSizingMode = Telerik.WinControls.UI.SizingMode.UpDownAndRightBottom
        Me.MapList.Location = New System.Drawing.Point(166, 12)
        Me.MapList.Name = "MapList"
        Me.MapList.RootElement.UseDefaultDisabledPaint = True
        Me.MapList.Size = New System.Drawing.Size(332, 20)
        Me.MapList.TabIndex = 545
        '
        'lblMap
        '
        Me.lblMap.AutoSize = True
        Me.lblMap.Location = New System.Drawing.Point(12, 13)
        Me.lblMap.Name = "lblMap"
        Me.lblMap.Size = New System.Drawing.Size(33, 13)
        Me.lblMap.TabIndex = 544
        Me.lblMap.Text = "Map:"
        '
        'lblIncludeAnalysisSamples
        '
        Me.lblIncludeAnalysisSamples.Location = New System.Drawing.Point(15, 234)
        Me.lblIncludeAnalysisSamples.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.lblIncludeAnalysisSamples.Name = "lblIncludeAnalysisSamples"
        Me.lblIncludeAnalysisSamples.Size = New System.Drawing.Size(140, 18)
        Me.lblIncludeAnalysisSamples.TabIndex = 547
        Me.lblIncludeAnalysisSamples.Text = "- Include AnalysisSamples?"
        '
        'IncludeAnalysisSamples
        '
        Me.IncludeAnalysisSamples.Location = New System.Drawing.Point(166, 236)
        Me.IncludeAnalysisSamples.Name = "IncludeAnalysisSamples"
        Me.IncludeAnalysisSamples.Size = New System.Drawing.Size(15, 15)
        Me.IncludeAnalysisSamples.TabIndex = 546
        '
        'lblUsePrimaryCoordinates
        '
        Me.lblUsePrimaryCoordinates.Location = New System.Drawing.Point(200, 144)
        Me.lblUsePrimaryCoordinates.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.lblUsePrimaryCoordinates.Name = "lblUsePrimaryCoordinates"
        Me.lblUsePrimaryCoordinates.Size = New System.Drawing.Size(142, 18)
        Me.lblUsePrimaryCoordinates.TabIndex = 549
        Me.lblUsePrimaryCoordinates.Text = "- Use Primary Coordinates?"
        '
        'UsePrimaryCoordinates
        '
        Me.UsePrimaryCoordinates.Location = New System.Drawing.Point(354, 146)
        Me.UsePrimaryCoordinates.Name = "UsePrimaryCoordinates"
        Me.UsePrimaryCoordinates.Size = New System.Drawing.Size(15, 15)
        Me.UsePrimaryCoordinates.TabIndex = 548
        '
        'FormAddProject
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(510, 286)
        Me.Controls.Add(Me.lblUsePrimaryCoordinates)
        Me.Controls.Add(Me.UsePrimaryCoordinates)
        Me.Controls.Add(Me.lblIncludeAnalysisSamples)
        Me.Controls.Add(Me.IncludeAnalysisSamples)
        Me.Controls.Add(Me.MapList)
        Me.Controls.Add(Me.lblMap)
        Me.Controls.Add(Me.lblIncludeWaterLevels)
        Me.Controls.Add(Me.IncludeWaterLevels)
        Me.Controls.Add(Me.lblIncludeIntakes)
        Me.Controls.Add(Me.IncludeIntakes)
        Me.Controls.Add(Me.lblIncludeStrata)
        Me.Controls.Add(Me.IncludeStrata)
        Me.Controls.Add(Me.lblCircleScale)
        Me.Controls.Add(Me.lblCircleWidth)
        Me.Controls.Add(Me.CircleScaleList)
        Me.Controls.Add(Me.DBList)
        Me.Controls.Add(Me.lblDB)
        Me.Controls.Add(Me.CircleWidthList)
        Me.Controls.Add(Me.lblAddSections)
        Me.Controls.Add(Me.IncludeSections)
        Me.Controls.Add(Me.lblIncludeCircles)
        Me.Controls.Add(Me.IncludeCircles)
        Me.Controls.Add(Me.lblIncludePoints)
        Me.Controls.Add(Me.IncludePoints)
        Me.Controls.Add(Me.lblIncludeAlignments)
        Me.Controls.Add(Me.IncludeAlignments)
        Me.Controls.Add(Me.lblIncludeAreas)
        Me.Controls.Add(Me.IncludeAreas)
        Me.Controls.Add(Me.lblIncludeProjectPhases)
        Me.Controls.Add(Me.IncludeProjectPhases)
        Me.Controls.Add(Me.lblProject)
        Me.Controls.Add(Me.ProjectList)
        Me.Controls.Add(Me.bAdd)
        Me.Controls.Add(Me.bExit)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "FormAddProject"
        Me.RootElement.ApplyShapeToControl = True
        Me.Text = "FormAddProject"
        CType(Me.bAdd, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bExit, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblProject, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ProjectList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblIncludeProjectPhases, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IncludeProjectPhases, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblIncludeAreas, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IncludeAreas, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblIncludeAlignments, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IncludeAlignments, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblIncludePoints, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IncludePoints, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblIncludeCircles, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IncludeCircles, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblAddSections, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IncludeSections, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CircleWidthList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DBList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblDB, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CircleScaleList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblCircleWidth, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblCircleScale, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblIncludeStrata, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IncludeStrata, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblIncludeIntakes, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IncludeIntakes, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblIncludeWaterLevels, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IncludeWaterLevels, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MapList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblIncludeAnalysisSamples, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IncludeAnalysisSamples, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblUsePrimaryCoordinates, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.UsePrimaryCoordinates, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents bAdd As Telerik.WinControls.UI.RadButton
    Friend WithEvents bExit As Telerik.WinControls.UI.RadButton
    Friend WithEvents lblProject As Telerik.WinControls.UI.RadLabel
    Friend WithEvents ProjectList As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents lblIncludeProjectPhases As Telerik.WinControls.UI.RadLabel
    Friend WithEvents IncludeProjectPhases As Telerik.WinControls.UI.RadCheckBox
    Friend WithEvents lblIncludeAreas As Telerik.WinControls.UI.RadLabel
    Friend WithEvents IncludeAreas As Telerik.WinControls.UI.RadCheckBox
    Friend WithEvents lblIncludeAlignments As Telerik.WinControls.UI.RadLabel
    Friend WithEvents IncludeAlignments As Telerik.WinControls.UI.RadCheckBox
    Friend WithEvents lblIncludePoints As Telerik.WinControls.UI.RadLabel
    Friend WithEvents IncludePoints As Telerik.WinControls.UI.RadCheckBox
    Friend WithEvents lblIncludeCircles As Telerik.WinControls.UI.RadLabel
    Friend WithEvents IncludeCircles As Telerik.WinControls.UI.RadCheckBox
    Friend WithEvents lblAddSections As Telerik.WinControls.UI.RadLabel
    Friend WithEvents IncludeSections As Telerik.WinControls.UI.RadCheckBox
    Friend WithEvents CircleWidthList As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents DBList As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents lblDB As Telerik.WinControls.UI.RadLabel
    Friend WithEvents CircleScaleList As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents lblCircleWidth As Telerik.WinControls.UI.RadLabel
    Friend WithEvents lblCircleScale As Telerik.WinControls.UI.RadLabel
    Friend WithEvents lblIncludeStrata As Telerik.WinControls.UI.RadLabel
    Friend WithEvents lblIncludeIntakes As Telerik.WinControls.UI.RadLabel
    Friend WithEvents lblIncludeWaterLevels As Telerik.WinControls.UI.RadLabel
    Friend WithEvents IncludeStrata As Telerik.WinControls.UI.RadCheckBox
    Friend WithEvents IncludeIntakes As Telerik.WinControls.UI.RadCheckBox
    Friend WithEvents IncludeWaterLevels As Telerik.WinControls.UI.RadCheckBox
    Friend WithEvents MapList As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents lblMap As Label
    Friend WithEvents lblIncludeAnalysisSamples As Telerik.WinControls.UI.RadLabel
    Friend WithEvents IncludeAnalysisSamples As Telerik.WinControls.UI.RadCheckBox
    Friend WithEvents lblUsePrimaryCoordinates As Telerik.WinControls.UI.RadLabel
    Friend WithEvents UsePrimaryCoordinates As Telerik.WinControls.UI.RadCheckBox
End Class
