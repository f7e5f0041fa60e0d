<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormKortforsyningen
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
        Me.Station2 = New Telerik.WinControls.UI.RadTextBox()
        Me.lblStation2 = New System.Windows.Forms.Label()
        Me.Station1 = New Telerik.WinControls.UI.RadTextBox()
        Me.lblStation1 = New System.Windows.Forms.Label()
        Me.lblSection = New Telerik.WinControls.UI.RadLabel()
        Me.SectionList = New Telerik.WinControls.UI.RadDropDownList()
        Me.lblDistance = New Telerik.WinControls.UI.RadLabel()
        Me.DBList = New Telerik.WinControls.UI.RadDropDownList()
        Me.lblDB = New Telerik.WinControls.UI.RadLabel()
        Me.DistanceList = New Telerik.WinControls.UI.RadDropDownList()
        Me.lblProject = New Telerik.WinControls.UI.RadLabel()
        Me.ProjectList = New Telerik.WinControls.UI.RadDropDownList()
        Me.lblPointList = New Telerik.WinControls.UI.RadLabel()
        Me.PointList = New Telerik.WinControls.UI.RadDropDownList()
        Me.DisplayPassword = New Telerik.WinControls.UI.RadCheckBox()
        Me.DFPassword = New Telerik.WinControls.UI.RadTextBox()
        Me.DFUsername = New Telerik.WinControls.UI.RadTextBox()
        Me.LblDFUsername = New Telerik.WinControls.UI.RadLabel()
        Me.LblDFPassword = New Telerik.WinControls.UI.RadLabel()
        Me.LblDisplayPassword = New Telerik.WinControls.UI.RadLabel()
        Me.LblDatafordeler = New Telerik.WinControls.UI.RadLabel()
        Me.bExit = New Telerik.WinControls.UI.RadButton()
        Me.bExecute = New Telerik.WinControls.UI.RadButton()
        Me.TopicList = New Telerik.WinControls.UI.RadDropDownList()
        Me.lblTransformation = New Telerik.WinControls.UI.RadLabel()
        Me.LbOverwrite = New Telerik.WinControls.UI.RadLabel()
        Me.OverWrite = New Telerik.WinControls.UI.RadCheckBox()
        Me.lblProjectData = New Telerik.WinControls.UI.RadLabel()
        Me.LblModel = New Telerik.WinControls.UI.RadLabel()
        Me.ModelList = New Telerik.WinControls.UI.RadDropDownList()
        Me.AlignmentList = New Telerik.WinControls.UI.RadDropDownList()
        Me.lblAlignment = New Telerik.WinControls.UI.RadLabel()
        Me.LblSurface = New Telerik.WinControls.UI.RadLabel()
        Me.SurfaceList = New Telerik.WinControls.UI.RadDropDownList()
        Me.Y2 = New Telerik.WinControls.UI.RadTextBox()
        Me.X2 = New Telerik.WinControls.UI.RadTextBox()
        Me.lblY1Y2 = New System.Windows.Forms.Label()
        Me.Y1 = New Telerik.WinControls.UI.RadTextBox()
        Me.X1 = New Telerik.WinControls.UI.RadTextBox()
        Me.lblX1X2 = New System.Windows.Forms.Label()
        Me.LblBlock = New Telerik.WinControls.UI.RadLabel()
        Me.BlockList = New Telerik.WinControls.UI.RadDropDownList()
        Me.YWidth = New Telerik.WinControls.UI.RadTextBox()
        Me.XWidth = New Telerik.WinControls.UI.RadTextBox()
        CType(Me.Station2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Station1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblSection, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SectionList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblDistance, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DBList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblDB, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DistanceList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblProject, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ProjectList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblPointList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PointList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DisplayPassword, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DFPassword, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DFUsername, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LblDFUsername, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LblDFPassword, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LblDisplayPassword, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LblDatafordeler, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bExit, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bExecute, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TopicList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblTransformation, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LbOverwrite, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.OverWrite, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblProjectData, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LblModel, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ModelList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.AlignmentList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblAlignment, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LblSurface, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SurfaceList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Y2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.X2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Y1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.X1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LblBlock, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BlockList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.YWidth, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.XWidth, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Station2
        '
        Me.Station2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Station2.Location = New System.Drawing.Point(159, 215)
        Me.Station2.Name = "Station2"
        '
        '
        '
        Me.Station2.RootElement.UseDefaultDisabledPaint = True
        Me.Station2.Size = New System.Drawing.Size(334, 20)
        Me.Station2.TabIndex = 593
        '
        'lblStation2
        '
        Me.lblStation2.Location = New System.Drawing.Point(12, 217)
        Me.lblStation2.Name = "lblStation2"
        Me.lblStation2.Size = New System.Drawing.Size(90, 16)
        Me.lblStation2.TabIndex = 592
        Me.lblStation2.Text = "Station 2:"
        '
        'Station1
        '
        Me.Station1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Station1.Location = New System.Drawing.Point(159, 189)
        Me.Station1.Name = "Station1"
        '
        '
        '
        Me.Station1.RootElement.UseDefaultDisabledPaint = True
        Me.Station1.Size = New System.Drawing.Size(334, 20)
        Me.Station1.TabIndex = 591
        '
        'lblStation1
        '
        Me.lblStation1.Location = New System.Drawing.Point(12, 191)
        Me.lblStation1.Name = "lblStation1"
        Me.lblStation1.Size = New System.Drawing.Size(90, 16)
        Me.lblStation1.TabIndex = 590
        Me.lblStation1.Text = "Station 1:"
        '
        'lblSection
        '
        Me.lblSection.Location = New System.Drawing.Point(12, 137)
        Me.lblSection.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.lblSection.Name = "lblSection"
        Me.lblSection.Size = New System.Drawing.Size(45, 18)
        Me.lblSection.TabIndex = 577
        Me.lblSection.Text = "Section:"
        '
        'SectionList
        '
        Me.SectionList.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SectionList.AutoCompleteDisplayMember = Nothing
        Me.SectionList.AutoCompleteValueMember = Nothing
        Me.SectionList.DropDownHeight = 200
        Me.SectionList.DropDownSizingMode = Telerik.WinControls.UI.SizingMode.UpDownAndRightBottom
        Me.SectionList.Location = New System.Drawing.Point(159, 137)
        Me.SectionList.Name = "SectionList"
        '
        '
        '
        Me.SectionList.RootElement.UseDefaultDisabledPaint = True
        Me.SectionList.Size = New System.Drawing.Size(334, 20)
        Me.SectionList.TabIndex = 576
        '
        'lblDistance
        '
        Me.lblDistance.Location = New System.Drawing.Point(12, 371)
        Me.lblDistance.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.lblDistance.Name = "lblDistance"
        Me.lblDistance.Size = New System.Drawing.Size(71, 18)
        Me.lblDistance.TabIndex = 575
        Me.lblDistance.Text = "Distance [m]:"
        '
        'DBList
        '
        Me.DBList.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DBList.AutoCompleteDisplayMember = Nothing
        Me.DBList.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.DBList.AutoCompleteValueMember = Nothing
        Me.DBList.DropDownHeight = 200
        Me.DBList.DropDownSizingMode = Telerik.WinControls.UI.SizingMode.UpDownAndRightBottom
        Me.DBList.Location = New System.Drawing.Point(159, 33)
        Me.DBList.Name = "DBList"
        '
        '
        '
        Me.DBList.RootElement.UseDefaultDisabledPaint = True
        Me.DBList.Size = New System.Drawing.Size(334, 20)
        Me.DBList.TabIndex = 574
        '
        'lblDB
        '
        Me.lblDB.Location = New System.Drawing.Point(12, 33)
        Me.lblDB.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.lblDB.Name = "lblDB"
        Me.lblDB.Size = New System.Drawing.Size(55, 18)
        Me.lblDB.TabIndex = 573
        Me.lblDB.Text = "Database:"
        '
        'DistanceList
        '
        Me.DistanceList.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DistanceList.AutoCompleteDisplayMember = Nothing
        Me.DistanceList.AutoCompleteValueMember = Nothing
        Me.DistanceList.DropDownHeight = 200
        Me.DistanceList.DropDownSizingMode = Telerik.WinControls.UI.SizingMode.UpDownAndRightBottom
        Me.DistanceList.Location = New System.Drawing.Point(159, 371)
        Me.DistanceList.Name = "DistanceList"
        '
        '
        '
        Me.DistanceList.RootElement.UseDefaultDisabledPaint = True
        Me.DistanceList.Size = New System.Drawing.Size(334, 20)
        Me.DistanceList.TabIndex = 572
        '
        'lblProject
        '
        Me.lblProject.Location = New System.Drawing.Point(12, 85)
        Me.lblProject.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.lblProject.Name = "lblProject"
        Me.lblProject.Size = New System.Drawing.Size(43, 18)
        Me.lblProject.TabIndex = 571
        Me.lblProject.Text = "Project:"
        '
        'ProjectList
        '
        Me.ProjectList.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ProjectList.AutoCompleteDisplayMember = Nothing
        Me.ProjectList.AutoCompleteValueMember = Nothing
        Me.ProjectList.DropDownHeight = 200
        Me.ProjectList.DropDownSizingMode = Telerik.WinControls.UI.SizingMode.UpDownAndRightBottom
        Me.ProjectList.Location = New System.Drawing.Point(159, 85)
        Me.ProjectList.Name = "ProjectList"
        '
        '
        '
        Me.ProjectList.RootElement.UseDefaultDisabledPaint = True
        Me.ProjectList.Size = New System.Drawing.Size(334, 20)
        Me.ProjectList.TabIndex = 570
        '
        'lblPointList
        '
        Me.lblPointList.Location = New System.Drawing.Point(12, 111)
        Me.lblPointList.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.lblPointList.Name = "lblPointList"
        Me.lblPointList.Size = New System.Drawing.Size(35, 18)
        Me.lblPointList.TabIndex = 597
        Me.lblPointList.Text = "Point:"
        '
        'PointList
        '
        Me.PointList.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PointList.AutoCompleteDisplayMember = Nothing
        Me.PointList.AutoCompleteValueMember = Nothing
        Me.PointList.DropDownHeight = 200
        Me.PointList.DropDownSizingMode = Telerik.WinControls.UI.SizingMode.UpDownAndRightBottom
        Me.PointList.Location = New System.Drawing.Point(159, 111)
        Me.PointList.Name = "PointList"
        '
        '
        '
        Me.PointList.RootElement.UseDefaultDisabledPaint = True
        Me.PointList.Size = New System.Drawing.Size(334, 20)
        Me.PointList.TabIndex = 596
        '
        'DisplayPassword
        '
        Me.DisplayPassword.Location = New System.Drawing.Point(159, 501)
        Me.DisplayPassword.Name = "DisplayPassword"
        Me.DisplayPassword.Size = New System.Drawing.Size(15, 15)
        Me.DisplayPassword.TabIndex = 602
        '
        'DFPassword
        '
        Me.DFPassword.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DFPassword.Location = New System.Drawing.Point(159, 475)
        Me.DFPassword.Name = "DFPassword"
        Me.DFPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        '
        '
        '
        Me.DFPassword.RootElement.UseDefaultDisabledPaint = True
        Me.DFPassword.Size = New System.Drawing.Size(334, 20)
        Me.DFPassword.TabIndex = 601
        '
        'DFUsername
        '
        Me.DFUsername.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DFUsername.Location = New System.Drawing.Point(159, 449)
        Me.DFUsername.Name = "DFUsername"
        '
        '
        '
        Me.DFUsername.RootElement.UseDefaultDisabledPaint = True
        Me.DFUsername.Size = New System.Drawing.Size(334, 20)
        Me.DFUsername.TabIndex = 600
        '
        'LblDFUsername
        '
        Me.LblDFUsername.Location = New System.Drawing.Point(12, 449)
        Me.LblDFUsername.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.LblDFUsername.Name = "LblDFUsername"
        Me.LblDFUsername.Size = New System.Drawing.Size(59, 18)
        Me.LblDFUsername.TabIndex = 603
        Me.LblDFUsername.Text = "Username:"
        '
        'LblDFPassword
        '
        Me.LblDFPassword.Location = New System.Drawing.Point(12, 476)
        Me.LblDFPassword.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.LblDFPassword.Name = "LblDFPassword"
        Me.LblDFPassword.Size = New System.Drawing.Size(56, 18)
        Me.LblDFPassword.TabIndex = 604
        Me.LblDFPassword.Text = "Password:"
        '
        'LblDisplayPassword
        '
        Me.LblDisplayPassword.Location = New System.Drawing.Point(12, 501)
        Me.LblDisplayPassword.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.LblDisplayPassword.Name = "LblDisplayPassword"
        Me.LblDisplayPassword.Size = New System.Drawing.Size(98, 18)
        Me.LblDisplayPassword.TabIndex = 605
        Me.LblDisplayPassword.Text = "Display Password?"
        '
        'LblDatafordeler
        '
        Me.LblDatafordeler.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblDatafordeler.Location = New System.Drawing.Point(4, 422)
        Me.LblDatafordeler.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.LblDatafordeler.Name = "LblDatafordeler"
        Me.LblDatafordeler.Size = New System.Drawing.Size(77, 18)
        Me.LblDatafordeler.TabIndex = 606
        Me.LblDatafordeler.Text = "Datafordeler:"
        '
        'bExit
        '
        Me.bExit.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bExit.Location = New System.Drawing.Point(424, 533)
        Me.bExit.Name = "bExit"
        Me.bExit.Size = New System.Drawing.Size(69, 24)
        Me.bExit.TabIndex = 607
        Me.bExit.Text = "Exit"
        '
        'bExecute
        '
        Me.bExecute.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bExecute.Location = New System.Drawing.Point(355, 533)
        Me.bExecute.Name = "bExecute"
        Me.bExecute.Size = New System.Drawing.Size(63, 24)
        Me.bExecute.TabIndex = 608
        Me.bExecute.Text = "Execute"
        '
        'TopicList
        '
        Me.TopicList.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TopicList.AutoCompleteDisplayMember = Nothing
        Me.TopicList.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.TopicList.AutoCompleteValueMember = Nothing
        Me.TopicList.DropDownHeight = 200
        Me.TopicList.DropDownSizingMode = Telerik.WinControls.UI.SizingMode.UpDownAndRightBottom
        Me.TopicList.Location = New System.Drawing.Point(159, 59)
        Me.TopicList.Name = "TopicList"
        '
        '
        '
        Me.TopicList.RootElement.UseDefaultDisabledPaint = True
        Me.TopicList.Size = New System.Drawing.Size(334, 20)
        Me.TopicList.TabIndex = 609
        '
        'lblTransformation
        '
        Me.lblTransformation.Location = New System.Drawing.Point(12, 59)
        Me.lblTransformation.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.lblTransformation.Name = "lblTransformation"
        Me.lblTransformation.Size = New System.Drawing.Size(36, 18)
        Me.lblTransformation.TabIndex = 610
        Me.lblTransformation.Text = "Topic:"
        '
        'LbOverwrite
        '
        Me.LbOverwrite.Location = New System.Drawing.Point(12, 395)
        Me.LbOverwrite.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.LbOverwrite.Name = "LbOverwrite"
        Me.LbOverwrite.Size = New System.Drawing.Size(60, 18)
        Me.LbOverwrite.TabIndex = 612
        Me.LbOverwrite.Text = "Overwrite?"
        '
        'OverWrite
        '
        Me.OverWrite.Location = New System.Drawing.Point(159, 395)
        Me.OverWrite.Name = "OverWrite"
        Me.OverWrite.Size = New System.Drawing.Size(15, 15)
        Me.OverWrite.TabIndex = 611
        '
        'lblProjectData
        '
        Me.lblProjectData.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblProjectData.Location = New System.Drawing.Point(4, 9)
        Me.lblProjectData.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.lblProjectData.Name = "lblProjectData"
        Me.lblProjectData.Size = New System.Drawing.Size(75, 18)
        Me.lblProjectData.TabIndex = 613
        Me.lblProjectData.Text = "Project Data:"
        '
        'LblModel
        '
        Me.LblModel.Location = New System.Drawing.Point(12, 241)
        Me.LblModel.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.LblModel.Name = "LblModel"
        Me.LblModel.Size = New System.Drawing.Size(41, 18)
        Me.LblModel.TabIndex = 615
        Me.LblModel.Text = "Model:"
        '
        'ModelList
        '
        Me.ModelList.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ModelList.AutoCompleteDisplayMember = Nothing
        Me.ModelList.AutoCompleteValueMember = Nothing
        Me.ModelList.DropDownHeight = 200
        Me.ModelList.DropDownSizingMode = Telerik.WinControls.UI.SizingMode.UpDownAndRightBottom
        Me.ModelList.Location = New System.Drawing.Point(159, 241)
        Me.ModelList.Name = "ModelList"
        '
        '
        '
        Me.ModelList.RootElement.UseDefaultDisabledPaint = True
        Me.ModelList.Size = New System.Drawing.Size(334, 20)
        Me.ModelList.TabIndex = 614
        '
        'AlignmentList
        '
        Me.AlignmentList.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.AlignmentList.AutoCompleteDisplayMember = Nothing
        Me.AlignmentList.AutoCompleteValueMember = Nothing
        Me.AlignmentList.DropDownHeight = 200
        Me.AlignmentList.DropDownSizingMode = Telerik.WinControls.UI.SizingMode.UpDownAndRightBottom
        Me.AlignmentList.Location = New System.Drawing.Point(159, 163)
        Me.AlignmentList.Name = "AlignmentList"
        '
        '
        '
        Me.AlignmentList.RootElement.UseDefaultDisabledPaint = True
        Me.AlignmentList.Size = New System.Drawing.Size(334, 20)
        Me.AlignmentList.TabIndex = 580
        '
        'lblAlignment
        '
        Me.lblAlignment.Location = New System.Drawing.Point(12, 163)
        Me.lblAlignment.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.lblAlignment.Name = "lblAlignment"
        Me.lblAlignment.Size = New System.Drawing.Size(60, 18)
        Me.lblAlignment.TabIndex = 581
        Me.lblAlignment.Text = "Alignment:"
        '
        'LblSurface
        '
        Me.LblSurface.Location = New System.Drawing.Point(12, 345)
        Me.LblSurface.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.LblSurface.Name = "LblSurface"
        Me.LblSurface.Size = New System.Drawing.Size(45, 18)
        Me.LblSurface.TabIndex = 617
        Me.LblSurface.Text = "Surface:"
        '
        'SurfaceList
        '
        Me.SurfaceList.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SurfaceList.AutoCompleteDisplayMember = Nothing
        Me.SurfaceList.AutoCompleteValueMember = Nothing
        Me.SurfaceList.DropDownHeight = 200
        Me.SurfaceList.DropDownSizingMode = Telerik.WinControls.UI.SizingMode.UpDownAndRightBottom
        Me.SurfaceList.Location = New System.Drawing.Point(159, 345)
        Me.SurfaceList.Name = "SurfaceList"
        '
        '
        '
        Me.SurfaceList.RootElement.UseDefaultDisabledPaint = True
        Me.SurfaceList.Size = New System.Drawing.Size(334, 20)
        Me.SurfaceList.TabIndex = 616
        '
        'Y2
        '
        Me.Y2.Location = New System.Drawing.Point(281, 319)
        Me.Y2.Name = "Y2"
        '
        '
        '
        Me.Y2.RootElement.UseDefaultDisabledPaint = True
        Me.Y2.Size = New System.Drawing.Size(116, 20)
        Me.Y2.TabIndex = 625
        '
        'X2
        '
        Me.X2.Location = New System.Drawing.Point(281, 293)
        Me.X2.Name = "X2"
        '
        '
        '
        Me.X2.RootElement.UseDefaultDisabledPaint = True
        Me.X2.Size = New System.Drawing.Size(116, 20)
        Me.X2.TabIndex = 623
        '
        'lblY1Y2
        '
        Me.lblY1Y2.Location = New System.Drawing.Point(12, 321)
        Me.lblY1Y2.Name = "lblY1Y2"
        Me.lblY1Y2.Size = New System.Drawing.Size(50, 16)
        Me.lblY1Y2.TabIndex = 622
        Me.lblY1Y2.Text = "Y1,Y2:"
        '
        'Y1
        '
        Me.Y1.Location = New System.Drawing.Point(159, 319)
        Me.Y1.Name = "Y1"
        '
        '
        '
        Me.Y1.RootElement.UseDefaultDisabledPaint = True
        Me.Y1.Size = New System.Drawing.Size(116, 20)
        Me.Y1.TabIndex = 621
        '
        'X1
        '
        Me.X1.Location = New System.Drawing.Point(159, 293)
        Me.X1.Name = "X1"
        '
        '
        '
        Me.X1.RootElement.UseDefaultDisabledPaint = True
        Me.X1.Size = New System.Drawing.Size(116, 20)
        Me.X1.TabIndex = 619
        '
        'lblX1X2
        '
        Me.lblX1X2.Location = New System.Drawing.Point(12, 295)
        Me.lblX1X2.Name = "lblX1X2"
        Me.lblX1X2.Size = New System.Drawing.Size(50, 16)
        Me.lblX1X2.TabIndex = 618
        Me.lblX1X2.Text = "X1,X2:"
        '
        'LblBlock
        '
        Me.LblBlock.Location = New System.Drawing.Point(12, 267)
        Me.LblBlock.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.LblBlock.Name = "LblBlock"
        Me.LblBlock.Size = New System.Drawing.Size(35, 18)
        Me.LblBlock.TabIndex = 627
        Me.LblBlock.Text = "Block:"
        '
        'BlockList
        '
        Me.BlockList.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BlockList.AutoCompleteDisplayMember = Nothing
        Me.BlockList.AutoCompleteValueMember = Nothing
        Me.BlockList.DropDownHeight = 200
        Me.BlockList.DropDownSizingMode = Telerik.WinControls.UI.SizingMode.UpDownAndRightBottom
        Me.BlockList.Location = New System.Drawing.Point(159, 267)
        Me.BlockList.Name = "BlockList"
        '
        '
        '
        Me.BlockList.RootElement.UseDefaultDisabledPaint = True
        Me.BlockList.Size = New System.Drawing.Size(334, 20)
        Me.BlockList.TabIndex = 626
        '
        'YWidth
        '
        Me.YWidth.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.YWidth.Location = New System.Drawing.Point(403, 319)
        Me.YWidth.Name = "YWidth"
        Me.YWidth.ReadOnly = True
        '
        '
        '
        Me.YWidth.RootElement.UseDefaultDisabledPaint = True
        Me.YWidth.Size = New System.Drawing.Size(90, 20)
        Me.YWidth.TabIndex = 629
        '
        'XWidth
        '
        Me.XWidth.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.XWidth.Location = New System.Drawing.Point(403, 293)
        Me.XWidth.Name = "XWidth"
        Me.XWidth.ReadOnly = True
        '
        '
        '
        Me.XWidth.RootElement.UseDefaultDisabledPaint = True
        Me.XWidth.Size = New System.Drawing.Size(90, 20)
        Me.XWidth.TabIndex = 628
        '
        'FormKortforsyningen
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(505, 577)
        Me.Controls.Add(Me.YWidth)
        Me.Controls.Add(Me.XWidth)
        Me.Controls.Add(Me.LblBlock)
        Me.Controls.Add(Me.BlockList)
        Me.Controls.Add(Me.Y2)
        Me.Controls.Add(Me.X2)
        Me.Controls.Add(Me.lblY1Y2)
        Me.Controls.Add(Me.Y1)
        Me.Controls.Add(Me.X1)
        Me.Controls.Add(Me.lblX1X2)
        Me.Controls.Add(Me.LblSurface)
        Me.Controls.Add(Me.SurfaceList)
        Me.Controls.Add(Me.LblModel)
        Me.Controls.Add(Me.ModelList)
        Me.Controls.Add(Me.lblProjectData)
        Me.Controls.Add(Me.LbOverwrite)
        Me.Controls.Add(Me.OverWrite)
        Me.Controls.Add(Me.TopicList)
        Me.Controls.Add(Me.lblTransformation)
        Me.Controls.Add(Me.bExit)
        Me.Controls.Add(Me.bExecute)
        Me.Controls.Add(Me.LblDatafordeler)
        Me.Controls.Add(Me.LblDisplayPassword)
        Me.Controls.Add(Me.LblDFPassword)
        Me.Controls.Add(Me.LblDFUsername)
        Me.Controls.Add(Me.DisplayPassword)
        Me.Controls.Add(Me.DFPassword)
        Me.Controls.Add(Me.DFUsername)
        Me.Controls.Add(Me.lblPointList)
        Me.Controls.Add(Me.PointList)
        Me.Controls.Add(Me.Station2)
        Me.Controls.Add(Me.lblStation2)
        Me.Controls.Add(Me.Station1)
        Me.Controls.Add(Me.lblStation1)
        Me.Controls.Add(Me.lblAlignment)
        Me.Controls.Add(Me.AlignmentList)
        Me.Controls.Add(Me.lblSection)
        Me.Controls.Add(Me.SectionList)
        Me.Controls.Add(Me.lblDistance)
        Me.Controls.Add(Me.DBList)
        Me.Controls.Add(Me.lblDB)
        Me.Controls.Add(Me.DistanceList)
        Me.Controls.Add(Me.lblProject)
        Me.Controls.Add(Me.ProjectList)
        Me.Name = "FormKortforsyningen"
        Me.RootElement.ApplyShapeToControl = True
        Me.Text = "Web Koordinater"
        CType(Me.Station2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Station1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblSection, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SectionList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblDistance, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DBList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblDB, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DistanceList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblProject, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ProjectList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblPointList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PointList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DisplayPassword, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DFPassword, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DFUsername, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LblDFUsername, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LblDFPassword, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LblDisplayPassword, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LblDatafordeler, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bExit, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bExecute, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TopicList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblTransformation, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LbOverwrite, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.OverWrite, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblProjectData, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LblModel, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ModelList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.AlignmentList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblAlignment, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LblSurface, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SurfaceList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Y2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.X2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Y1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.X1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LblBlock, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BlockList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.YWidth, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.XWidth, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents Station2 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents lblStation2 As System.Windows.Forms.Label
    Friend WithEvents Station1 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents lblStation1 As System.Windows.Forms.Label
    Friend WithEvents lblSection As Telerik.WinControls.UI.RadLabel
    Friend WithEvents SectionList As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents lblDistance As Telerik.WinControls.UI.RadLabel
    Friend WithEvents DBList As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents lblDB As Telerik.WinControls.UI.RadLabel
    Friend WithEvents DistanceList As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents lblProject As Telerik.WinControls.UI.RadLabel
    Friend WithEvents ProjectList As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents lblPointList As Telerik.WinControls.UI.RadLabel
    Friend WithEvents PointList As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents DisplayPassword As Telerik.WinControls.UI.RadCheckBox
    Friend WithEvents DFPassword As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents DFUsername As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents LblDFUsername As Telerik.WinControls.UI.RadLabel
    Friend WithEvents LblDFPassword As Telerik.WinControls.UI.RadLabel
    Friend WithEvents LblDisplayPassword As Telerik.WinControls.UI.RadLabel
    Friend WithEvents LblDatafordeler As Telerik.WinControls.UI.RadLabel
    Friend WithEvents bExit As Telerik.WinControls.UI.RadButton
    Friend WithEvents bExecute As Telerik.WinControls.UI.RadButton
    Friend WithEvents TopicList As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents lblTransformation As Telerik.WinControls.UI.RadLabel
    Friend WithEvents LbOverwrite As Telerik.WinControls.UI.RadLabel
    Friend WithEvents OverWrite As Telerik.WinControls.UI.RadCheckBox
    Friend WithEvents lblProjectData As Telerik.WinControls.UI.RadLabel
    Friend WithEvents LblModel As Telerik.WinControls.UI.RadLabel
    Friend WithEvents ModelList As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents AlignmentList As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents lblAlignment As Telerik.WinControls.UI.RadLabel
    Friend WithEvents LblSurface As Telerik.WinControls.UI.RadLabel
    Friend WithEvents SurfaceList As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents Y2 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents X2 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents lblY1Y2 As System.Windows.Forms.Label
    Friend WithEvents Y1 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents X1 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents lblX1X2 As System.Windows.Forms.Label
    Friend WithEvents LblBlock As Telerik.WinControls.UI.RadLabel
    Friend WithEvents BlockList As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents YWidth As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents XWidth As Telerik.WinControls.UI.RadTextBox
End Class
