<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormAddPoint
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormAddPoint))
        Me.bDigitizePoint = New Telerik.WinControls.UI.RadButton()
        Me.bExit = New Telerik.WinControls.UI.RadButton()
        Me.lblProjectList = New Telerik.WinControls.UI.RadLabel()
        Me.ProjectList = New Telerik.WinControls.UI.RadDropDownList()
        Me.DBList = New Telerik.WinControls.UI.RadDropDownList()
        Me.lblDB = New Telerik.WinControls.UI.RadLabel()
        Me.lblPointList = New Telerik.WinControls.UI.RadLabel()
        Me.PointList = New Telerik.WinControls.UI.RadDropDownList()
        Me.bNewPoint = New Telerik.WinControls.UI.RadButton()
        Me.X1 = New Telerik.WinControls.UI.RadTextBox()
        Me.lblX1 = New System.Windows.Forms.Label()
        Me.bDeletePoint = New Telerik.WinControls.UI.RadButton()
        Me.lblY1 = New System.Windows.Forms.Label()
        Me.PointNo = New Telerik.WinControls.UI.RadTextBox()
        Me.Y1 = New Telerik.WinControls.UI.RadTextBox()
        Me.LblPointTypeList = New Telerik.WinControls.UI.RadLabel()
        Me.PointTypeList = New Telerik.WinControls.UI.RadDropDownList()
        Me.LblPointNo = New Telerik.WinControls.UI.RadLabel()
        Me.bUpdatePoint = New Telerik.WinControls.UI.RadButton()
        Me.LblPrefix = New Telerik.WinControls.UI.RadLabel()
        Me.Prefix = New Telerik.WinControls.UI.RadTextBox()
        Me.lblProjectNo = New Telerik.WinControls.UI.RadLabel()
        Me.ProjectNo = New Telerik.WinControls.UI.RadTextBox()
        Me.lblTitle = New Telerik.WinControls.UI.RadLabel()
        Me.Title = New Telerik.WinControls.UI.RadTextBox()
        Me.bUpdateProject = New Telerik.WinControls.UI.RadButton()
        Me.bNewProject = New Telerik.WinControls.UI.RadButton()
        Me.bDigitizeProject = New Telerik.WinControls.UI.RadButton()
        Me.lblProjectData = New Telerik.WinControls.UI.RadLabel()
        Me.lblPointData = New Telerik.WinControls.UI.RadLabel()
        Me.ProjectY1 = New Telerik.WinControls.UI.RadTextBox()
        Me.lblProjectY1 = New System.Windows.Forms.Label()
        Me.ProjectX1 = New Telerik.WinControls.UI.RadTextBox()
        Me.lblProjectX1 = New System.Windows.Forms.Label()
        Me.bAdd2Map = New Telerik.WinControls.UI.RadButton()
        Me.Z1 = New Telerik.WinControls.UI.RadTextBox()
        Me.lblZ1 = New System.Windows.Forms.Label()
        Me.LblPointStatusList = New Telerik.WinControls.UI.RadLabel()
        Me.PointStatusList = New Telerik.WinControls.UI.RadDropDownList()
        Me.LblCoordinateMethodList = New Telerik.WinControls.UI.RadLabel()
        Me.CoordinateMethodList = New Telerik.WinControls.UI.RadDropDownList()
        CType(Me.bDigitizePoint, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bExit, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblProjectList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ProjectList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DBList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblDB, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblPointList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PointList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bNewPoint, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.X1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bDeletePoint, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PointNo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Y1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LblPointTypeList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PointTypeList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LblPointNo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bUpdatePoint, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LblPrefix, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Prefix, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblProjectNo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ProjectNo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblTitle, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Title, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bUpdateProject, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bNewProject, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bDigitizeProject, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblProjectData, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblPointData, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ProjectY1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ProjectX1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bAdd2Map, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Z1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LblPointStatusList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PointStatusList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LblCoordinateMethodList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CoordinateMethodList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'bDigitizePoint
        '
        Me.bDigitizePoint.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bDigitizePoint.Location = New System.Drawing.Point(420, 496)
        Me.bDigitizePoint.Name = "bDigitizePoint"
        Me.bDigitizePoint.Size = New System.Drawing.Size(69, 24)
        Me.bDigitizePoint.TabIndex = 600
        Me.bDigitizePoint.Text = "Digitize"
        '
        'bExit
        '
        Me.bExit.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bExit.Location = New System.Drawing.Point(420, 530)
        Me.bExit.Name = "bExit"
        Me.bExit.Size = New System.Drawing.Size(69, 24)
        Me.bExit.TabIndex = 700
        Me.bExit.Text = "Exit"
        '
        'lblProjectList
        '
        Me.lblProjectList.Location = New System.Drawing.Point(21, 64)
        Me.lblProjectList.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.lblProjectList.Name = "lblProjectList"
        Me.lblProjectList.Size = New System.Drawing.Size(63, 18)
        Me.lblProjectList.TabIndex = 517
        Me.lblProjectList.Text = "Project List:"
        '
        'ProjectList
        '
        Me.ProjectList.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ProjectList.AutoCompleteDisplayMember = Nothing
        Me.ProjectList.AutoCompleteValueMember = Nothing
        Me.ProjectList.DropDownAnimationEnabled = True
        Me.ProjectList.DropDownSizingMode = Telerik.WinControls.UI.SizingMode.UpDownAndRightBottom
        Me.ProjectList.Location = New System.Drawing.Point(171, 64)
        Me.ProjectList.Name = "ProjectList"
        Me.ProjectList.RootElement.UseDefaultDisabledPaint = True
        Me.ProjectList.Size = New System.Drawing.Size(319, 20)
        Me.ProjectList.TabIndex = 2
        '
        'DBList
        '
        Me.DBList.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DBList.AutoCompleteDisplayMember = Nothing
        Me.DBList.AutoCompleteValueMember = Nothing
        Me.DBList.DropDownAnimationEnabled = True
        Me.DBList.DropDownSizingMode = Telerik.WinControls.UI.SizingMode.UpDownAndRightBottom
        Me.DBList.Location = New System.Drawing.Point(171, 12)
        Me.DBList.Name = "DBList"
        Me.DBList.RootElement.UseDefaultDisabledPaint = True
        Me.DBList.Size = New System.Drawing.Size(319, 20)
        Me.DBList.TabIndex = 1
        '
        'lblDB
        '
        Me.lblDB.Location = New System.Drawing.Point(12, 12)
        Me.lblDB.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.lblDB.Name = "lblDB"
        Me.lblDB.Size = New System.Drawing.Size(55, 18)
        Me.lblDB.TabIndex = 531
        Me.lblDB.Text = "Database:"
        '
        'lblPointList
        '
        Me.lblPointList.Location = New System.Drawing.Point(21, 250)
        Me.lblPointList.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.lblPointList.Name = "lblPointList"
        Me.lblPointList.Size = New System.Drawing.Size(54, 18)
        Me.lblPointList.TabIndex = 535
        Me.lblPointList.Text = "Point List:"
        '
        'PointList
        '
        Me.PointList.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PointList.AutoCompleteDisplayMember = Nothing
        Me.PointList.AutoCompleteValueMember = Nothing
        Me.PointList.DropDownAnimationEnabled = True
        Me.PointList.DropDownSizingMode = Telerik.WinControls.UI.SizingMode.UpDownAndRightBottom
        Me.PointList.Location = New System.Drawing.Point(170, 250)
        Me.PointList.Name = "PointList"
        Me.PointList.RootElement.UseDefaultDisabledPaint = True
        Me.PointList.Size = New System.Drawing.Size(319, 20)
        Me.PointList.TabIndex = 20
        '
        'bNewPoint
        '
        Me.bNewPoint.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bNewPoint.Location = New System.Drawing.Point(171, 496)
        Me.bNewPoint.Name = "bNewPoint"
        Me.bNewPoint.Size = New System.Drawing.Size(69, 24)
        Me.bNewPoint.TabIndex = 555
        Me.bNewPoint.Text = "New"
        '
        'X1
        '
        Me.X1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.X1.Location = New System.Drawing.Point(170, 406)
        Me.X1.Name = "X1"
        Me.X1.RootElement.UseDefaultDisabledPaint = True
        Me.X1.Size = New System.Drawing.Size(319, 20)
        Me.X1.TabIndex = 26
        '
        'lblX1
        '
        Me.lblX1.Location = New System.Drawing.Point(21, 408)
        Me.lblX1.Name = "lblX1"
        Me.lblX1.Size = New System.Drawing.Size(50, 16)
        Me.lblX1.TabIndex = 556
        Me.lblX1.Text = "X1:"
        '
        'bDeletePoint
        '
        Me.bDeletePoint.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bDeletePoint.Location = New System.Drawing.Point(246, 496)
        Me.bDeletePoint.Name = "bDeletePoint"
        Me.bDeletePoint.Size = New System.Drawing.Size(93, 24)
        Me.bDeletePoint.TabIndex = 564
        Me.bDeletePoint.Text = "Delete"
        '
        'lblY1
        '
        Me.lblY1.Location = New System.Drawing.Point(21, 434)
        Me.lblY1.Name = "lblY1"
        Me.lblY1.Size = New System.Drawing.Size(50, 16)
        Me.lblY1.TabIndex = 558
        Me.lblY1.Text = "Y1:"
        '
        'PointNo
        '
        Me.PointNo.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PointNo.Location = New System.Drawing.Point(170, 302)
        Me.PointNo.Name = "PointNo"
        Me.PointNo.RootElement.UseDefaultDisabledPaint = True
        Me.PointNo.Size = New System.Drawing.Size(319, 20)
        Me.PointNo.TabIndex = 22
        '
        'Y1
        '
        Me.Y1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Y1.Location = New System.Drawing.Point(170, 432)
        Me.Y1.Name = "Y1"
        Me.Y1.RootElement.UseDefaultDisabledPaint = True
        Me.Y1.Size = New System.Drawing.Size(319, 20)
        Me.Y1.TabIndex = 27
        '
        'LblPointTypeList
        '
        Me.LblPointTypeList.Location = New System.Drawing.Point(21, 328)
        Me.LblPointTypeList.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.LblPointTypeList.Name = "LblPointTypeList"
        Me.LblPointTypeList.Size = New System.Drawing.Size(62, 18)
        Me.LblPointTypeList.TabIndex = 567
        Me.LblPointTypeList.Text = "Point Type:"
        '
        'PointTypeList
        '
        Me.PointTypeList.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PointTypeList.AutoCompleteDisplayMember = Nothing
        Me.PointTypeList.AutoCompleteValueMember = Nothing
        Me.PointTypeList.DropDownAnimationEnabled = True
        Me.PointTypeList.DropDownSizingMode = Telerik.WinControls.UI.SizingMode.UpDownAndRightBottom
        Me.PointTypeList.Location = New System.Drawing.Point(170, 328)
        Me.PointTypeList.Name = "PointTypeList"
        Me.PointTypeList.RootElement.UseDefaultDisabledPaint = True
        Me.PointTypeList.Size = New System.Drawing.Size(319, 20)
        Me.PointTypeList.TabIndex = 23
        '
        'LblPointNo
        '
        Me.LblPointNo.Location = New System.Drawing.Point(21, 303)
        Me.LblPointNo.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.LblPointNo.Name = "LblPointNo"
        Me.LblPointNo.Size = New System.Drawing.Size(55, 18)
        Me.LblPointNo.TabIndex = 570
        Me.LblPointNo.Text = "Point No.:"
        '
        'bUpdatePoint
        '
        Me.bUpdatePoint.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bUpdatePoint.Location = New System.Drawing.Point(345, 496)
        Me.bUpdatePoint.Name = "bUpdatePoint"
        Me.bUpdatePoint.Size = New System.Drawing.Size(69, 24)
        Me.bUpdatePoint.TabIndex = 571
        Me.bUpdatePoint.Text = "Update"
        '
        'LblPrefix
        '
        Me.LblPrefix.Location = New System.Drawing.Point(21, 277)
        Me.LblPrefix.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.LblPrefix.Name = "LblPrefix"
        Me.LblPrefix.Size = New System.Drawing.Size(36, 18)
        Me.LblPrefix.TabIndex = 573
        Me.LblPrefix.Text = "Prefix:"
        '
        'Prefix
        '
        Me.Prefix.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Prefix.Location = New System.Drawing.Point(170, 276)
        Me.Prefix.Name = "Prefix"
        Me.Prefix.RootElement.UseDefaultDisabledPaint = True
        Me.Prefix.Size = New System.Drawing.Size(319, 20)
        Me.Prefix.TabIndex = 21
        '
        'lblProjectNo
        '
        Me.lblProjectNo.Location = New System.Drawing.Point(21, 91)
        Me.lblProjectNo.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.lblProjectNo.Name = "lblProjectNo"
        Me.lblProjectNo.Size = New System.Drawing.Size(64, 18)
        Me.lblProjectNo.TabIndex = 575
        Me.lblProjectNo.Text = "Project No.:"
        '
        'ProjectNo
        '
        Me.ProjectNo.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ProjectNo.Location = New System.Drawing.Point(171, 90)
        Me.ProjectNo.Name = "ProjectNo"
        Me.ProjectNo.RootElement.UseDefaultDisabledPaint = True
        Me.ProjectNo.Size = New System.Drawing.Size(319, 20)
        Me.ProjectNo.TabIndex = 3
        '
        'lblTitle
        '
        Me.lblTitle.Location = New System.Drawing.Point(21, 117)
        Me.lblTitle.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(30, 18)
        Me.lblTitle.TabIndex = 577
        Me.lblTitle.Text = "Title:"
        '
        'Title
        '
        Me.Title.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Title.Location = New System.Drawing.Point(171, 116)
        Me.Title.Name = "Title"
        Me.Title.RootElement.UseDefaultDisabledPaint = True
        Me.Title.Size = New System.Drawing.Size(319, 20)
        Me.Title.TabIndex = 4
        '
        'bUpdateProject
        '
        Me.bUpdateProject.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bUpdateProject.Location = New System.Drawing.Point(345, 194)
        Me.bUpdateProject.Name = "bUpdateProject"
        Me.bUpdateProject.Size = New System.Drawing.Size(69, 24)
        Me.bUpdateProject.TabIndex = 12
        Me.bUpdateProject.Text = "Update"
        '
        'bNewProject
        '
        Me.bNewProject.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bNewProject.Location = New System.Drawing.Point(171, 194)
        Me.bNewProject.Name = "bNewProject"
        Me.bNewProject.Size = New System.Drawing.Size(69, 24)
        Me.bNewProject.TabIndex = 10
        Me.bNewProject.Text = "New"
        '
        'bDigitizeProject
        '
        Me.bDigitizeProject.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bDigitizeProject.Location = New System.Drawing.Point(420, 194)
        Me.bDigitizeProject.Name = "bDigitizeProject"
        Me.bDigitizeProject.Size = New System.Drawing.Size(69, 24)
        Me.bDigitizeProject.TabIndex = 13
        Me.bDigitizeProject.Text = "Digitize"
        '
        'lblProjectData
        '
        Me.lblProjectData.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblProjectData.Location = New System.Drawing.Point(12, 39)
        Me.lblProjectData.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.lblProjectData.Name = "lblProjectData"
        Me.lblProjectData.Size = New System.Drawing.Size(75, 18)
        Me.lblProjectData.TabIndex = 582
        Me.lblProjectData.Text = "Project Data:"
        '
        'lblPointData
        '
        Me.lblPointData.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPointData.Location = New System.Drawing.Point(11, 225)
        Me.lblPointData.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.lblPointData.Name = "lblPointData"
        Me.lblPointData.Size = New System.Drawing.Size(66, 18)
        Me.lblPointData.TabIndex = 584
        Me.lblPointData.Text = "Point Data:"
        '
        'ProjectY1
        '
        Me.ProjectY1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ProjectY1.Location = New System.Drawing.Point(171, 168)
        Me.ProjectY1.Name = "ProjectY1"
        Me.ProjectY1.RootElement.UseDefaultDisabledPaint = True
        Me.ProjectY1.Size = New System.Drawing.Size(319, 20)
        Me.ProjectY1.TabIndex = 6
        '
        'lblProjectY1
        '
        Me.lblProjectY1.Location = New System.Drawing.Point(21, 170)
        Me.lblProjectY1.Name = "lblProjectY1"
        Me.lblProjectY1.Size = New System.Drawing.Size(50, 16)
        Me.lblProjectY1.TabIndex = 587
        Me.lblProjectY1.Text = "Y1:"
        '
        'ProjectX1
        '
        Me.ProjectX1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ProjectX1.Location = New System.Drawing.Point(171, 142)
        Me.ProjectX1.Name = "ProjectX1"
        Me.ProjectX1.RootElement.UseDefaultDisabledPaint = True
        Me.ProjectX1.Size = New System.Drawing.Size(319, 20)
        Me.ProjectX1.TabIndex = 5
        '
        'lblProjectX1
        '
        Me.lblProjectX1.Location = New System.Drawing.Point(21, 144)
        Me.lblProjectX1.Name = "lblProjectX1"
        Me.lblProjectX1.Size = New System.Drawing.Size(50, 16)
        Me.lblProjectX1.TabIndex = 585
        Me.lblProjectX1.Text = "X1:"
        '
        'bAdd2Map
        '
        Me.bAdd2Map.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bAdd2Map.Location = New System.Drawing.Point(246, 194)
        Me.bAdd2Map.Name = "bAdd2Map"
        Me.bAdd2Map.Size = New System.Drawing.Size(94, 24)
        Me.bAdd2Map.TabIndex = 11
        Me.bAdd2Map.Text = "Add to Map"
        '
        'Z1
        '
        Me.Z1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Z1.Location = New System.Drawing.Point(170, 458)
        Me.Z1.Name = "Z1"
        Me.Z1.RootElement.UseDefaultDisabledPaint = True
        Me.Z1.Size = New System.Drawing.Size(319, 20)
        Me.Z1.TabIndex = 28
        '
        'lblZ1
        '
        Me.lblZ1.Location = New System.Drawing.Point(21, 462)
        Me.lblZ1.Name = "lblZ1"
        Me.lblZ1.Size = New System.Drawing.Size(50, 16)
        Me.lblZ1.TabIndex = 590
        Me.lblZ1.Text = "Z1:"
        '
        'LblPointStatusList
        '
        Me.LblPointStatusList.Location = New System.Drawing.Point(21, 354)
        Me.LblPointStatusList.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.LblPointStatusList.Name = "LblPointStatusList"
        Me.LblPointStatusList.Size = New System.Drawing.Size(68, 18)
        Me.LblPointStatusList.TabIndex = 593
        Me.LblPointStatusList.Text = "Point Status:"
        '
        'PointStatusList
        '
        Me.PointStatusList.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PointStatusList.AutoCompleteDisplayMember = Nothing
        Me.PointStatusList.AutoCompleteValueMember = Nothing
        Me.PointStatusList.DropDownAnimationEnabled = True
        Me.PointStatusList.DropDownSizingMode = Telerik.WinControls.UI.SizingMode.UpDownAndRightBottom
        Me.PointStatusList.Location = New System.Drawing.Point(170, 354)
        Me.PointStatusList.Name = "PointStatusList"
        Me.PointStatusList.RootElement.UseDefaultDisabledPaint = True
        Me.PointStatusList.Size = New System.Drawing.Size(319, 20)
        Me.PointStatusList.TabIndex = 24
        '
        'LblCoordinateMethodList
        '
        Me.LblCoordinateMethodList.Location = New System.Drawing.Point(21, 380)
        Me.LblCoordinateMethodList.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.LblCoordinateMethodList.Name = "LblCoordinateMethodList"
        Me.LblCoordinateMethodList.Size = New System.Drawing.Size(107, 18)
        Me.LblCoordinateMethodList.TabIndex = 595
        Me.LblCoordinateMethodList.Text = "Coordinate Method:"
        '
        'CoordinateMethodList
        '
        Me.CoordinateMethodList.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CoordinateMethodList.AutoCompleteDisplayMember = Nothing
        Me.CoordinateMethodList.AutoCompleteValueMember = Nothing
        Me.CoordinateMethodList.DropDownAnimationEnabled = True
        Me.CoordinateMethodList.DropDownSizingMode = Telerik.WinControls.UI.SizingMode.UpDownAndRightBottom
        Me.CoordinateMethodList.Location = New System.Drawing.Point(170, 380)
        Me.CoordinateMethodList.Name = "CoordinateMethodList"
        Me.CoordinateMethodList.RootElement.UseDefaultDisabledPaint = True
        Me.CoordinateMethodList.Size = New System.Drawing.Size(319, 20)
        Me.CoordinateMethodList.TabIndex = 25
        '
        'FormAddPoint
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(502, 570)
        Me.Controls.Add(Me.LblCoordinateMethodList)
        Me.Controls.Add(Me.CoordinateMethodList)
        Me.Controls.Add(Me.LblPointStatusList)
        Me.Controls.Add(Me.PointStatusList)
        Me.Controls.Add(Me.Z1)
        Me.Controls.Add(Me.lblZ1)
        Me.Controls.Add(Me.bAdd2Map)
        Me.Controls.Add(Me.ProjectY1)
        Me.Controls.Add(Me.lblProjectY1)
        Me.Controls.Add(Me.ProjectX1)
        Me.Controls.Add(Me.lblProjectX1)
        Me.Controls.Add(Me.lblPointData)
        Me.Controls.Add(Me.lblProjectData)
        Me.Controls.Add(Me.bUpdateProject)
        Me.Controls.Add(Me.bNewProject)
        Me.Controls.Add(Me.bDigitizeProject)
        Me.Controls.Add(Me.lblTitle)
        Me.Controls.Add(Me.Title)
        Me.Controls.Add(Me.lblProjectNo)
        Me.Controls.Add(Me.ProjectNo)
        Me.Controls.Add(Me.LblPrefix)
        Me.Controls.Add(Me.Prefix)
        Me.Controls.Add(Me.bUpdatePoint)
        Me.Controls.Add(Me.LblPointNo)
        Me.Controls.Add(Me.LblPointTypeList)
        Me.Controls.Add(Me.PointTypeList)
        Me.Controls.Add(Me.bDeletePoint)
        Me.Controls.Add(Me.PointNo)
        Me.Controls.Add(Me.Y1)
        Me.Controls.Add(Me.lblY1)
        Me.Controls.Add(Me.X1)
        Me.Controls.Add(Me.lblX1)
        Me.Controls.Add(Me.bNewPoint)
        Me.Controls.Add(Me.lblPointList)
        Me.Controls.Add(Me.PointList)
        Me.Controls.Add(Me.DBList)
        Me.Controls.Add(Me.lblDB)
        Me.Controls.Add(Me.lblProjectList)
        Me.Controls.Add(Me.ProjectList)
        Me.Controls.Add(Me.bDigitizePoint)
        Me.Controls.Add(Me.bExit)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(400, 270)
        Me.Name = "FormAddPoint"
        Me.RootElement.ApplyShapeToControl = True
        Me.Text = "FormAddPoint"
        CType(Me.bDigitizePoint, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bExit, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblProjectList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ProjectList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DBList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblDB, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblPointList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PointList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bNewPoint, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.X1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bDeletePoint, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PointNo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Y1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LblPointTypeList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PointTypeList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LblPointNo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bUpdatePoint, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LblPrefix, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Prefix, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblProjectNo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ProjectNo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblTitle, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Title, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bUpdateProject, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bNewProject, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bDigitizeProject, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblProjectData, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblPointData, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ProjectY1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ProjectX1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bAdd2Map, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Z1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LblPointStatusList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PointStatusList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LblCoordinateMethodList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CoordinateMethodList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents bDigitizePoint As Telerik.WinControls.UI.RadButton
    Friend WithEvents bExit As Telerik.WinControls.UI.RadButton
    Friend WithEvents lblProjectList As Telerik.WinControls.UI.RadLabel
    Friend WithEvents ProjectList As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents DBList As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents lblDB As Telerik.WinControls.UI.RadLabel
    Friend WithEvents lblPointList As Telerik.WinControls.UI.RadLabel
    Friend WithEvents PointList As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents bNewPoint As Telerik.WinControls.UI.RadButton
    Friend WithEvents X1 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents lblX1 As System.Windows.Forms.Label
    Friend WithEvents bDeletePoint As Telerik.WinControls.UI.RadButton
    Friend WithEvents lblY1 As System.Windows.Forms.Label
    Friend WithEvents PointNo As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents Y1 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents LblPointTypeList As Telerik.WinControls.UI.RadLabel
    Friend WithEvents PointTypeList As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents LblPointNo As Telerik.WinControls.UI.RadLabel
    Friend WithEvents bUpdatePoint As Telerik.WinControls.UI.RadButton
    Friend WithEvents LblPrefix As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Prefix As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents lblProjectNo As Telerik.WinControls.UI.RadLabel
    Friend WithEvents ProjectNo As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents lblTitle As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Title As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents bUpdateProject As Telerik.WinControls.UI.RadButton
    Friend WithEvents bNewProject As Telerik.WinControls.UI.RadButton
    Friend WithEvents bDigitizeProject As Telerik.WinControls.UI.RadButton
    Friend WithEvents lblProjectData As Telerik.WinControls.UI.RadLabel
    Friend WithEvents lblPointData As Telerik.WinControls.UI.RadLabel
    Friend WithEvents ProjectY1 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents lblProjectY1 As System.Windows.Forms.Label
    Friend WithEvents ProjectX1 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents lblProjectX1 As System.Windows.Forms.Label
    Friend WithEvents bAdd2Map As Telerik.WinControls.UI.RadButton
    Friend WithEvents Z1 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents lblZ1 As System.Windows.Forms.Label
    Friend WithEvents LblPointStatusList As Telerik.WinControls.UI.RadLabel
    Friend WithEvents PointStatusList As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents LblCoordinateMethodList As Telerik.WinControls.UI.RadLabel
    Friend WithEvents CoordinateMethodList As Telerik.WinControls.UI.RadDropDownList
End Class
