<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class FormMBuilderConstruction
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
        Me.Height2 = New Telerik.WinControls.UI.RadTextBox()
        Me.Height1 = New Telerik.WinControls.UI.RadTextBox()
        Me.bUpdate = New Telerik.WinControls.UI.RadButton()
        Me.bDelete = New Telerik.WinControls.UI.RadButton()
        Me.Y2 = New Telerik.WinControls.UI.RadTextBox()
        Me.X2 = New Telerik.WinControls.UI.RadTextBox()
        Me.Y1 = New Telerik.WinControls.UI.RadTextBox()
        Me.X1 = New Telerik.WinControls.UI.RadTextBox()
        Me.bNew = New Telerik.WinControls.UI.RadButton()
        Me.lblSurface1 = New Telerik.WinControls.UI.RadLabel()
        Me.SurfaceList1 = New Telerik.WinControls.UI.RadDropDownList()
        Me.lblConstructionType = New Telerik.WinControls.UI.RadLabel()
        Me.ConstructionTypeList = New Telerik.WinControls.UI.RadDropDownList()
        Me.lblConstruction = New Telerik.WinControls.UI.RadLabel()
        Me.ConstructionList = New Telerik.WinControls.UI.RadDropDownList()
        Me.lblAngle1 = New Telerik.WinControls.UI.RadLabel()
        Me.DBList = New Telerik.WinControls.UI.RadDropDownList()
        Me.lblDB = New Telerik.WinControls.UI.RadLabel()
        Me.AngleList1 = New Telerik.WinControls.UI.RadDropDownList()
        Me.lblProject = New Telerik.WinControls.UI.RadLabel()
        Me.ProjectList = New Telerik.WinControls.UI.RadDropDownList()
        Me.bDigitize = New Telerik.WinControls.UI.RadButton()
        Me.bExit = New Telerik.WinControls.UI.RadButton()
        Me.lblSurface2 = New Telerik.WinControls.UI.RadLabel()
        Me.SurfaceList2 = New Telerik.WinControls.UI.RadDropDownList()
        Me.Y = New Telerik.WinControls.UI.RadTextBox()
        Me.X = New Telerik.WinControls.UI.RadTextBox()
        Me.AngleList2 = New Telerik.WinControls.UI.RadDropDownList()
        Me.Depth = New Telerik.WinControls.UI.RadTextBox()
        Me.Width = New Telerik.WinControls.UI.RadTextBox()
        Me.Diameter = New Telerik.WinControls.UI.RadTextBox()
        Me.Z = New Telerik.WinControls.UI.RadTextBox()
        Me.Z1 = New Telerik.WinControls.UI.RadTextBox()
        Me.Z2 = New Telerik.WinControls.UI.RadTextBox()
        Me.Z4 = New Telerik.WinControls.UI.RadTextBox()
        Me.Z3 = New Telerik.WinControls.UI.RadTextBox()
        Me.Y4 = New Telerik.WinControls.UI.RadTextBox()
        Me.X4 = New Telerik.WinControls.UI.RadTextBox()
        Me.Y3 = New Telerik.WinControls.UI.RadTextBox()
        Me.X3 = New Telerik.WinControls.UI.RadTextBox()
        Me.Description = New Telerik.WinControls.UI.RadTextBox()
        Me.LblActive = New Telerik.WinControls.UI.RadLabel()
        Me.cActive = New Telerik.WinControls.UI.RadCheckBox()
        Me.LblGeometryType = New Telerik.WinControls.UI.RadLabel()
        Me.LblAngle2 = New Telerik.WinControls.UI.RadLabel()
        Me.LblColor1 = New Telerik.WinControls.UI.RadLabel()
        Me.LblColor2 = New Telerik.WinControls.UI.RadLabel()
        Me.LblDiameter = New Telerik.WinControls.UI.RadLabel()
        Me.LblXYZ = New Telerik.WinControls.UI.RadLabel()
        Me.LblDescription = New Telerik.WinControls.UI.RadLabel()
        Me.LblDepth = New Telerik.WinControls.UI.RadLabel()
        Me.LblWidth = New Telerik.WinControls.UI.RadLabel()
        Me.LblHeight2 = New Telerik.WinControls.UI.RadLabel()
        Me.LblHeight1 = New Telerik.WinControls.UI.RadLabel()
        Me.LblXYZ1 = New Telerik.WinControls.UI.RadLabel()
        Me.LblXYZ2 = New Telerik.WinControls.UI.RadLabel()
        Me.LblXYZ3 = New Telerik.WinControls.UI.RadLabel()
        Me.LblXYZ4 = New Telerik.WinControls.UI.RadLabel()
        Me.Color1 = New Telerik.WinControls.UI.RadColorBox()
        Me.Color2 = New Telerik.WinControls.UI.RadColorBox()
        Me.GeometryTypeList = New Telerik.WinControls.UI.RadDropDownList()
        CType(Me.Height2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Height1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bUpdate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bDelete, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Y2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.X2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Y1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.X1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bNew, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblSurface1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SurfaceList1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblConstructionType, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ConstructionTypeList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblConstruction, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ConstructionList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblAngle1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DBList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblDB, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.AngleList1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblProject, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ProjectList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bDigitize, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bExit, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblSurface2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SurfaceList2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Y, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.X, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.AngleList2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Depth, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Width, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Diameter, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Z, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Z1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Z2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Z4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Z3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Y4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.X4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Y3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.X3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Description, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LblActive, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cActive, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LblGeometryType, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LblAngle2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LblColor1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LblColor2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LblDiameter, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LblXYZ, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LblDescription, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LblDepth, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LblWidth, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LblHeight2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LblHeight1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LblXYZ1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LblXYZ2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LblXYZ3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LblXYZ4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Color1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Color2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GeometryTypeList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Height2
        '
        Me.Height2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Height2.Location = New System.Drawing.Point(178, 378)
        Me.Height2.Name = "Height2"
        '
        '
        '
        Me.Height2.RootElement.UseDefaultDisabledPaint = True
        Me.Height2.Size = New System.Drawing.Size(318, 20)
        Me.Height2.TabIndex = 621
        '
        'Height1
        '
        Me.Height1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Height1.Location = New System.Drawing.Point(178, 352)
        Me.Height1.Name = "Height1"
        '
        '
        '
        Me.Height1.RootElement.UseDefaultDisabledPaint = True
        Me.Height1.Size = New System.Drawing.Size(318, 20)
        Me.Height1.TabIndex = 619
        '
        'bUpdate
        '
        Me.bUpdate.Location = New System.Drawing.Point(178, 618)
        Me.bUpdate.Name = "bUpdate"
        Me.bUpdate.Size = New System.Drawing.Size(81, 24)
        Me.bUpdate.TabIndex = 617
        Me.bUpdate.Text = "Update"
        '
        'bDelete
        '
        Me.bDelete.Location = New System.Drawing.Point(86, 618)
        Me.bDelete.Name = "bDelete"
        Me.bDelete.Size = New System.Drawing.Size(69, 24)
        Me.bDelete.TabIndex = 616
        Me.bDelete.Text = "Delete"
        '
        'Y2
        '
        Me.Y2.Location = New System.Drawing.Point(286, 274)
        Me.Y2.Name = "Y2"
        '
        '
        '
        Me.Y2.RootElement.UseDefaultDisabledPaint = True
        Me.Y2.Size = New System.Drawing.Size(102, 20)
        Me.Y2.TabIndex = 615
        '
        'X2
        '
        Me.X2.Location = New System.Drawing.Point(178, 274)
        Me.X2.Name = "X2"
        '
        '
        '
        Me.X2.RootElement.UseDefaultDisabledPaint = True
        Me.X2.Size = New System.Drawing.Size(102, 20)
        Me.X2.TabIndex = 613
        '
        'Y1
        '
        Me.Y1.Location = New System.Drawing.Point(286, 248)
        Me.Y1.Name = "Y1"
        '
        '
        '
        Me.Y1.RootElement.UseDefaultDisabledPaint = True
        Me.Y1.Size = New System.Drawing.Size(102, 20)
        Me.Y1.TabIndex = 611
        '
        'X1
        '
        Me.X1.Location = New System.Drawing.Point(178, 248)
        Me.X1.Name = "X1"
        '
        '
        '
        Me.X1.RootElement.UseDefaultDisabledPaint = True
        Me.X1.Size = New System.Drawing.Size(102, 20)
        Me.X1.TabIndex = 609
        '
        'bNew
        '
        Me.bNew.Location = New System.Drawing.Point(11, 618)
        Me.bNew.Name = "bNew"
        Me.bNew.Size = New System.Drawing.Size(69, 24)
        Me.bNew.TabIndex = 607
        Me.bNew.Text = "New"
        '
        'lblSurface1
        '
        Me.lblSurface1.Location = New System.Drawing.Point(12, 170)
        Me.lblSurface1.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.lblSurface1.Name = "lblSurface1"
        Me.lblSurface1.Size = New System.Drawing.Size(55, 18)
        Me.lblSurface1.TabIndex = 605
        Me.lblSurface1.Text = "Surface 1:"
        '
        'SurfaceList1
        '
        Me.SurfaceList1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SurfaceList1.AutoCompleteDisplayMember = Nothing
        Me.SurfaceList1.AutoCompleteValueMember = Nothing
        Me.SurfaceList1.DefaultItemsCountInDropDown = 18
        Me.SurfaceList1.DropDownHeight = 318
        Me.SurfaceList1.DropDownSizingMode = CType((Telerik.WinControls.UI.SizingMode.RightBottom Or Telerik.WinControls.UI.SizingMode.UpDown), Telerik.WinControls.UI.SizingMode)
        Me.SurfaceList1.Location = New System.Drawing.Point(178, 170)
        Me.SurfaceList1.Name = "SurfaceList1"
        '
        '
        '
        Me.SurfaceList1.RootElement.UseDefaultDisabledPaint = True
        Me.SurfaceList1.Size = New System.Drawing.Size(318, 20)
        Me.SurfaceList1.TabIndex = 604
        '
        'lblConstructionType
        '
        Me.lblConstructionType.Location = New System.Drawing.Point(12, 92)
        Me.lblConstructionType.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.lblConstructionType.Name = "lblConstructionType"
        Me.lblConstructionType.Size = New System.Drawing.Size(100, 18)
        Me.lblConstructionType.TabIndex = 603
        Me.lblConstructionType.Text = "Construction Type:"
        '
        'ConstructionTypeList
        '
        Me.ConstructionTypeList.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ConstructionTypeList.AutoCompleteDisplayMember = Nothing
        Me.ConstructionTypeList.AutoCompleteValueMember = Nothing
        Me.ConstructionTypeList.DefaultItemsCountInDropDown = 18
        Me.ConstructionTypeList.DropDownHeight = 318
        Me.ConstructionTypeList.DropDownSizingMode = CType((Telerik.WinControls.UI.SizingMode.RightBottom Or Telerik.WinControls.UI.SizingMode.UpDown), Telerik.WinControls.UI.SizingMode)
        Me.ConstructionTypeList.Location = New System.Drawing.Point(178, 92)
        Me.ConstructionTypeList.Name = "ConstructionTypeList"
        '
        '
        '
        Me.ConstructionTypeList.RootElement.UseDefaultDisabledPaint = True
        Me.ConstructionTypeList.Size = New System.Drawing.Size(318, 20)
        Me.ConstructionTypeList.TabIndex = 602
        '
        'lblConstruction
        '
        Me.lblConstruction.Location = New System.Drawing.Point(12, 64)
        Me.lblConstruction.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.lblConstruction.Name = "lblConstruction"
        Me.lblConstruction.Size = New System.Drawing.Size(73, 18)
        Me.lblConstruction.TabIndex = 595
        Me.lblConstruction.Text = "Construction:"
        '
        'ConstructionList
        '
        Me.ConstructionList.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ConstructionList.AutoCompleteDisplayMember = Nothing
        Me.ConstructionList.AutoCompleteValueMember = Nothing
        Me.ConstructionList.DefaultItemsCountInDropDown = 18
        Me.ConstructionList.DropDownHeight = 318
        Me.ConstructionList.DropDownSizingMode = CType((Telerik.WinControls.UI.SizingMode.RightBottom Or Telerik.WinControls.UI.SizingMode.UpDown), Telerik.WinControls.UI.SizingMode)
        Me.ConstructionList.Location = New System.Drawing.Point(178, 64)
        Me.ConstructionList.Name = "ConstructionList"
        '
        '
        '
        Me.ConstructionList.RootElement.UseDefaultDisabledPaint = True
        Me.ConstructionList.Size = New System.Drawing.Size(318, 20)
        Me.ConstructionList.TabIndex = 594
        '
        'lblAngle1
        '
        Me.lblAngle1.Location = New System.Drawing.Point(12, 482)
        Me.lblAngle1.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.lblAngle1.Name = "lblAngle1"
        Me.lblAngle1.Size = New System.Drawing.Size(47, 18)
        Me.lblAngle1.TabIndex = 593
        Me.lblAngle1.Text = "Angle 1:"
        '
        'DBList
        '
        Me.DBList.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DBList.AutoCompleteDisplayMember = Nothing
        Me.DBList.AutoCompleteValueMember = Nothing
        Me.DBList.DefaultItemsCountInDropDown = 18
        Me.DBList.DropDownHeight = 318
        Me.DBList.DropDownSizingMode = CType((Telerik.WinControls.UI.SizingMode.RightBottom Or Telerik.WinControls.UI.SizingMode.UpDown), Telerik.WinControls.UI.SizingMode)
        Me.DBList.Location = New System.Drawing.Point(178, 12)
        Me.DBList.Name = "DBList"
        '
        '
        '
        Me.DBList.RootElement.UseDefaultDisabledPaint = True
        Me.DBList.Size = New System.Drawing.Size(318, 20)
        Me.DBList.TabIndex = 592
        '
        'lblDB
        '
        Me.lblDB.Location = New System.Drawing.Point(12, 12)
        Me.lblDB.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.lblDB.Name = "lblDB"
        Me.lblDB.Size = New System.Drawing.Size(55, 18)
        Me.lblDB.TabIndex = 591
        Me.lblDB.Text = "Database:"
        '
        'AngleList1
        '
        Me.AngleList1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.AngleList1.AutoCompleteDisplayMember = Nothing
        Me.AngleList1.AutoCompleteValueMember = Nothing
        Me.AngleList1.DropDownHeight = 318
        Me.AngleList1.DropDownSizingMode = CType((Telerik.WinControls.UI.SizingMode.RightBottom Or Telerik.WinControls.UI.SizingMode.UpDown), Telerik.WinControls.UI.SizingMode)
        Me.AngleList1.Location = New System.Drawing.Point(178, 482)
        Me.AngleList1.Name = "AngleList1"
        '
        '
        '
        Me.AngleList1.RootElement.UseDefaultDisabledPaint = True
        Me.AngleList1.Size = New System.Drawing.Size(318, 20)
        Me.AngleList1.TabIndex = 590
        '
        'lblProject
        '
        Me.lblProject.Location = New System.Drawing.Point(12, 38)
        Me.lblProject.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.lblProject.Name = "lblProject"
        Me.lblProject.Size = New System.Drawing.Size(43, 18)
        Me.lblProject.TabIndex = 587
        Me.lblProject.Text = "Project:"
        '
        'ProjectList
        '
        Me.ProjectList.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ProjectList.AutoCompleteDisplayMember = Nothing
        Me.ProjectList.AutoCompleteValueMember = Nothing
        Me.ProjectList.DefaultItemsCountInDropDown = 18
        Me.ProjectList.DropDownHeight = 318
        Me.ProjectList.DropDownSizingMode = CType((Telerik.WinControls.UI.SizingMode.RightBottom Or Telerik.WinControls.UI.SizingMode.UpDown), Telerik.WinControls.UI.SizingMode)
        Me.ProjectList.Location = New System.Drawing.Point(178, 38)
        Me.ProjectList.Name = "ProjectList"
        '
        '
        '
        Me.ProjectList.RootElement.UseDefaultDisabledPaint = True
        Me.ProjectList.Size = New System.Drawing.Size(318, 20)
        Me.ProjectList.TabIndex = 586
        '
        'bDigitize
        '
        Me.bDigitize.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bDigitize.Location = New System.Drawing.Point(351, 618)
        Me.bDigitize.Name = "bDigitize"
        Me.bDigitize.Size = New System.Drawing.Size(69, 24)
        Me.bDigitize.TabIndex = 585
        Me.bDigitize.Text = "Digitize"
        '
        'bExit
        '
        Me.bExit.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bExit.Location = New System.Drawing.Point(426, 618)
        Me.bExit.Name = "bExit"
        Me.bExit.Size = New System.Drawing.Size(69, 24)
        Me.bExit.TabIndex = 584
        Me.bExit.Text = "Exit"
        '
        'lblSurface2
        '
        Me.lblSurface2.Location = New System.Drawing.Point(12, 196)
        Me.lblSurface2.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.lblSurface2.Name = "lblSurface2"
        Me.lblSurface2.Size = New System.Drawing.Size(55, 18)
        Me.lblSurface2.TabIndex = 623
        Me.lblSurface2.Text = "Surface 2:"
        '
        'SurfaceList2
        '
        Me.SurfaceList2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SurfaceList2.AutoCompleteDisplayMember = Nothing
        Me.SurfaceList2.AutoCompleteValueMember = Nothing
        Me.SurfaceList2.DefaultItemsCountInDropDown = 18
        Me.SurfaceList2.DropDownHeight = 318
        Me.SurfaceList2.DropDownSizingMode = CType((Telerik.WinControls.UI.SizingMode.RightBottom Or Telerik.WinControls.UI.SizingMode.UpDown), Telerik.WinControls.UI.SizingMode)
        Me.SurfaceList2.Location = New System.Drawing.Point(178, 196)
        Me.SurfaceList2.Name = "SurfaceList2"
        '
        '
        '
        Me.SurfaceList2.RootElement.UseDefaultDisabledPaint = True
        Me.SurfaceList2.Size = New System.Drawing.Size(318, 20)
        Me.SurfaceList2.TabIndex = 622
        '
        'Y
        '
        Me.Y.Location = New System.Drawing.Point(286, 222)
        Me.Y.Name = "Y"
        '
        '
        '
        Me.Y.RootElement.UseDefaultDisabledPaint = True
        Me.Y.Size = New System.Drawing.Size(102, 20)
        Me.Y.TabIndex = 627
        '
        'X
        '
        Me.X.Location = New System.Drawing.Point(178, 222)
        Me.X.Name = "X"
        '
        '
        '
        Me.X.RootElement.UseDefaultDisabledPaint = True
        Me.X.Size = New System.Drawing.Size(102, 20)
        Me.X.TabIndex = 625
        '
        'AngleList2
        '
        Me.AngleList2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.AngleList2.AutoCompleteDisplayMember = Nothing
        Me.AngleList2.AutoCompleteValueMember = Nothing
        Me.AngleList2.DropDownHeight = 318
        Me.AngleList2.DropDownSizingMode = CType((Telerik.WinControls.UI.SizingMode.RightBottom Or Telerik.WinControls.UI.SizingMode.UpDown), Telerik.WinControls.UI.SizingMode)
        Me.AngleList2.Location = New System.Drawing.Point(178, 508)
        Me.AngleList2.Name = "AngleList2"
        '
        '
        '
        Me.AngleList2.RootElement.UseDefaultDisabledPaint = True
        Me.AngleList2.Size = New System.Drawing.Size(318, 20)
        Me.AngleList2.TabIndex = 628
        '
        'Depth
        '
        Me.Depth.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Depth.Location = New System.Drawing.Point(178, 430)
        Me.Depth.Name = "Depth"
        '
        '
        '
        Me.Depth.RootElement.UseDefaultDisabledPaint = True
        Me.Depth.Size = New System.Drawing.Size(318, 20)
        Me.Depth.TabIndex = 635
        '
        'Width
        '
        Me.Width.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Width.Location = New System.Drawing.Point(178, 404)
        Me.Width.Name = "Width"
        '
        '
        '
        Me.Width.RootElement.UseDefaultDisabledPaint = True
        Me.Width.Size = New System.Drawing.Size(318, 20)
        Me.Width.TabIndex = 633
        '
        'Diameter
        '
        Me.Diameter.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Diameter.Location = New System.Drawing.Point(178, 456)
        Me.Diameter.Name = "Diameter"
        '
        '
        '
        Me.Diameter.RootElement.UseDefaultDisabledPaint = True
        Me.Diameter.Size = New System.Drawing.Size(318, 20)
        Me.Diameter.TabIndex = 631
        '
        'Z
        '
        Me.Z.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Z.Location = New System.Drawing.Point(394, 222)
        Me.Z.Name = "Z"
        '
        '
        '
        Me.Z.RootElement.UseDefaultDisabledPaint = True
        Me.Z.Size = New System.Drawing.Size(102, 20)
        Me.Z.TabIndex = 640
        '
        'Z1
        '
        Me.Z1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Z1.Location = New System.Drawing.Point(394, 248)
        Me.Z1.Name = "Z1"
        '
        '
        '
        Me.Z1.RootElement.UseDefaultDisabledPaint = True
        Me.Z1.Size = New System.Drawing.Size(102, 20)
        Me.Z1.TabIndex = 641
        '
        'Z2
        '
        Me.Z2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Z2.Location = New System.Drawing.Point(394, 274)
        Me.Z2.Name = "Z2"
        '
        '
        '
        Me.Z2.RootElement.UseDefaultDisabledPaint = True
        Me.Z2.Size = New System.Drawing.Size(102, 20)
        Me.Z2.TabIndex = 642
        '
        'Z4
        '
        Me.Z4.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Z4.Location = New System.Drawing.Point(394, 326)
        Me.Z4.Name = "Z4"
        '
        '
        '
        Me.Z4.RootElement.UseDefaultDisabledPaint = True
        Me.Z4.Size = New System.Drawing.Size(102, 20)
        Me.Z4.TabIndex = 650
        '
        'Z3
        '
        Me.Z3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Z3.Location = New System.Drawing.Point(394, 300)
        Me.Z3.Name = "Z3"
        '
        '
        '
        Me.Z3.RootElement.UseDefaultDisabledPaint = True
        Me.Z3.Size = New System.Drawing.Size(102, 20)
        Me.Z3.TabIndex = 649
        '
        'Y4
        '
        Me.Y4.Location = New System.Drawing.Point(286, 326)
        Me.Y4.Name = "Y4"
        '
        '
        '
        Me.Y4.RootElement.UseDefaultDisabledPaint = True
        Me.Y4.Size = New System.Drawing.Size(102, 20)
        Me.Y4.TabIndex = 648
        '
        'X4
        '
        Me.X4.Location = New System.Drawing.Point(178, 326)
        Me.X4.Name = "X4"
        '
        '
        '
        Me.X4.RootElement.UseDefaultDisabledPaint = True
        Me.X4.Size = New System.Drawing.Size(102, 20)
        Me.X4.TabIndex = 647
        '
        'Y3
        '
        Me.Y3.Location = New System.Drawing.Point(286, 300)
        Me.Y3.Name = "Y3"
        '
        '
        '
        Me.Y3.RootElement.UseDefaultDisabledPaint = True
        Me.Y3.Size = New System.Drawing.Size(102, 20)
        Me.Y3.TabIndex = 645
        '
        'X3
        '
        Me.X3.Location = New System.Drawing.Point(178, 300)
        Me.X3.Name = "X3"
        '
        '
        '
        Me.X3.RootElement.UseDefaultDisabledPaint = True
        Me.X3.Size = New System.Drawing.Size(102, 20)
        Me.X3.TabIndex = 644
        '
        'Description
        '
        Me.Description.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Description.Location = New System.Drawing.Point(178, 144)
        Me.Description.Name = "Description"
        '
        '
        '
        Me.Description.RootElement.UseDefaultDisabledPaint = True
        Me.Description.Size = New System.Drawing.Size(318, 20)
        Me.Description.TabIndex = 652
        '
        'LblActive
        '
        Me.LblActive.Location = New System.Drawing.Point(12, 586)
        Me.LblActive.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.LblActive.Name = "LblActive"
        Me.LblActive.Size = New System.Drawing.Size(42, 18)
        Me.LblActive.TabIndex = 654
        Me.LblActive.Text = "Active?"
        '
        'cActive
        '
        Me.cActive.Location = New System.Drawing.Point(178, 586)
        Me.cActive.Name = "cActive"
        Me.cActive.Size = New System.Drawing.Size(15, 15)
        Me.cActive.TabIndex = 653
        '
        'LblGeometryType
        '
        Me.LblGeometryType.Location = New System.Drawing.Point(12, 119)
        Me.LblGeometryType.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.LblGeometryType.Name = "LblGeometryType"
        Me.LblGeometryType.Size = New System.Drawing.Size(83, 18)
        Me.LblGeometryType.TabIndex = 656
        Me.LblGeometryType.Text = "Geometry Type"
        '
        'LblAngle2
        '
        Me.LblAngle2.Location = New System.Drawing.Point(12, 508)
        Me.LblAngle2.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.LblAngle2.Name = "LblAngle2"
        Me.LblAngle2.Size = New System.Drawing.Size(47, 18)
        Me.LblAngle2.TabIndex = 657
        Me.LblAngle2.Text = "Angle 2:"
        '
        'LblColor1
        '
        Me.LblColor1.Location = New System.Drawing.Point(12, 535)
        Me.LblColor1.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.LblColor1.Name = "LblColor1"
        Me.LblColor1.Size = New System.Drawing.Size(45, 18)
        Me.LblColor1.TabIndex = 658
        Me.LblColor1.Text = "Color 1:"
        '
        'LblColor2
        '
        Me.LblColor2.Location = New System.Drawing.Point(12, 561)
        Me.LblColor2.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.LblColor2.Name = "LblColor2"
        Me.LblColor2.Size = New System.Drawing.Size(45, 18)
        Me.LblColor2.TabIndex = 659
        Me.LblColor2.Text = "Color 2:"
        '
        'LblDiameter
        '
        Me.LblDiameter.Location = New System.Drawing.Point(12, 457)
        Me.LblDiameter.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.LblDiameter.Name = "LblDiameter"
        Me.LblDiameter.Size = New System.Drawing.Size(54, 18)
        Me.LblDiameter.TabIndex = 660
        Me.LblDiameter.Text = "Diameter:"
        '
        'LblXYZ
        '
        Me.LblXYZ.Location = New System.Drawing.Point(12, 223)
        Me.LblXYZ.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.LblXYZ.Name = "LblXYZ"
        Me.LblXYZ.Size = New System.Drawing.Size(28, 18)
        Me.LblXYZ.TabIndex = 661
        Me.LblXYZ.Text = "XYZ:"
        '
        'LblDescription
        '
        Me.LblDescription.Location = New System.Drawing.Point(12, 145)
        Me.LblDescription.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.LblDescription.Name = "LblDescription"
        Me.LblDescription.Size = New System.Drawing.Size(66, 18)
        Me.LblDescription.TabIndex = 662
        Me.LblDescription.Text = "Description:"
        '
        'LblDepth
        '
        Me.LblDepth.Location = New System.Drawing.Point(12, 431)
        Me.LblDepth.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.LblDepth.Name = "LblDepth"
        Me.LblDepth.Size = New System.Drawing.Size(39, 18)
        Me.LblDepth.TabIndex = 663
        Me.LblDepth.Text = "Depth:"
        '
        'LblWidth
        '
        Me.LblWidth.Location = New System.Drawing.Point(12, 405)
        Me.LblWidth.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.LblWidth.Name = "LblWidth"
        Me.LblWidth.Size = New System.Drawing.Size(39, 18)
        Me.LblWidth.TabIndex = 664
        Me.LblWidth.Text = "Width:"
        '
        'LblHeight2
        '
        Me.LblHeight2.Location = New System.Drawing.Point(12, 379)
        Me.LblHeight2.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.LblHeight2.Name = "LblHeight2"
        Me.LblHeight2.Size = New System.Drawing.Size(48, 18)
        Me.LblHeight2.TabIndex = 665
        Me.LblHeight2.Text = "Height2:"
        '
        'LblHeight1
        '
        Me.LblHeight1.Location = New System.Drawing.Point(12, 353)
        Me.LblHeight1.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.LblHeight1.Name = "LblHeight1"
        Me.LblHeight1.Size = New System.Drawing.Size(51, 18)
        Me.LblHeight1.TabIndex = 666
        Me.LblHeight1.Text = "Height 1:"
        '
        'LblXYZ1
        '
        Me.LblXYZ1.Location = New System.Drawing.Point(12, 249)
        Me.LblXYZ1.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.LblXYZ1.Name = "LblXYZ1"
        Me.LblXYZ1.Size = New System.Drawing.Size(37, 18)
        Me.LblXYZ1.TabIndex = 667
        Me.LblXYZ1.Text = "XYZ 1:"
        '
        'LblXYZ2
        '
        Me.LblXYZ2.Location = New System.Drawing.Point(12, 275)
        Me.LblXYZ2.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.LblXYZ2.Name = "LblXYZ2"
        Me.LblXYZ2.Size = New System.Drawing.Size(37, 18)
        Me.LblXYZ2.TabIndex = 668
        Me.LblXYZ2.Text = "XYZ 2:"
        '
        'LblXYZ3
        '
        Me.LblXYZ3.Location = New System.Drawing.Point(12, 301)
        Me.LblXYZ3.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.LblXYZ3.Name = "LblXYZ3"
        Me.LblXYZ3.Size = New System.Drawing.Size(37, 18)
        Me.LblXYZ3.TabIndex = 669
        Me.LblXYZ3.Text = "XYZ 3:"
        '
        'LblXYZ4
        '
        Me.LblXYZ4.Location = New System.Drawing.Point(12, 327)
        Me.LblXYZ4.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.LblXYZ4.Name = "LblXYZ4"
        Me.LblXYZ4.Size = New System.Drawing.Size(37, 18)
        Me.LblXYZ4.TabIndex = 670
        Me.LblXYZ4.Text = "XYZ 4:"
        '
        'Color1
        '
        Me.Color1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Color1.Location = New System.Drawing.Point(178, 534)
        Me.Color1.Name = "Color1"
        Me.Color1.Size = New System.Drawing.Size(318, 20)
        Me.Color1.TabIndex = 671
        '
        'Color2
        '
        Me.Color2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Color2.Location = New System.Drawing.Point(178, 559)
        Me.Color2.Name = "Color2"
        Me.Color2.Size = New System.Drawing.Size(318, 20)
        Me.Color2.TabIndex = 672
        '
        'GeometryTypeList
        '
        Me.GeometryTypeList.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GeometryTypeList.AutoCompleteDisplayMember = Nothing
        Me.GeometryTypeList.AutoCompleteValueMember = Nothing
        Me.GeometryTypeList.DefaultItemsCountInDropDown = 18
        Me.GeometryTypeList.DropDownHeight = 318
        Me.GeometryTypeList.DropDownSizingMode = CType((Telerik.WinControls.UI.SizingMode.RightBottom Or Telerik.WinControls.UI.SizingMode.UpDown), Telerik.WinControls.UI.SizingMode)
        Me.GeometryTypeList.Location = New System.Drawing.Point(178, 119)
        Me.GeometryTypeList.Name = "GeometryTypeList"
        '
        '
        '
        Me.GeometryTypeList.RootElement.UseDefaultDisabledPaint = True
        Me.GeometryTypeList.Size = New System.Drawing.Size(318, 20)
        Me.GeometryTypeList.TabIndex = 673
        '
        'FormMBuilderConstruction
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(508, 656)
        Me.Controls.Add(Me.GeometryTypeList)
        Me.Controls.Add(Me.Color2)
        Me.Controls.Add(Me.Color1)
        Me.Controls.Add(Me.LblXYZ4)
        Me.Controls.Add(Me.LblXYZ3)
        Me.Controls.Add(Me.LblXYZ2)
        Me.Controls.Add(Me.LblXYZ1)
        Me.Controls.Add(Me.LblHeight1)
        Me.Controls.Add(Me.LblHeight2)
        Me.Controls.Add(Me.LblWidth)
        Me.Controls.Add(Me.LblDepth)
        Me.Controls.Add(Me.LblDescription)
        Me.Controls.Add(Me.LblXYZ)
        Me.Controls.Add(Me.LblDiameter)
        Me.Controls.Add(Me.LblColor2)
        Me.Controls.Add(Me.LblColor1)
        Me.Controls.Add(Me.LblAngle2)
        Me.Controls.Add(Me.LblGeometryType)
        Me.Controls.Add(Me.LblActive)
        Me.Controls.Add(Me.cActive)
        Me.Controls.Add(Me.Description)
        Me.Controls.Add(Me.Z4)
        Me.Controls.Add(Me.Z3)
        Me.Controls.Add(Me.Y4)
        Me.Controls.Add(Me.X4)
        Me.Controls.Add(Me.Y3)
        Me.Controls.Add(Me.X3)
        Me.Controls.Add(Me.Z2)
        Me.Controls.Add(Me.Z1)
        Me.Controls.Add(Me.Z)
        Me.Controls.Add(Me.Depth)
        Me.Controls.Add(Me.Width)
        Me.Controls.Add(Me.Diameter)
        Me.Controls.Add(Me.AngleList2)
        Me.Controls.Add(Me.Y)
        Me.Controls.Add(Me.X)
        Me.Controls.Add(Me.lblSurface2)
        Me.Controls.Add(Me.SurfaceList2)
        Me.Controls.Add(Me.Height2)
        Me.Controls.Add(Me.Height1)
        Me.Controls.Add(Me.bUpdate)
        Me.Controls.Add(Me.bDelete)
        Me.Controls.Add(Me.Y2)
        Me.Controls.Add(Me.X2)
        Me.Controls.Add(Me.Y1)
        Me.Controls.Add(Me.X1)
        Me.Controls.Add(Me.bNew)
        Me.Controls.Add(Me.lblSurface1)
        Me.Controls.Add(Me.SurfaceList1)
        Me.Controls.Add(Me.lblConstructionType)
        Me.Controls.Add(Me.ConstructionTypeList)
        Me.Controls.Add(Me.lblConstruction)
        Me.Controls.Add(Me.ConstructionList)
        Me.Controls.Add(Me.lblAngle1)
        Me.Controls.Add(Me.DBList)
        Me.Controls.Add(Me.lblDB)
        Me.Controls.Add(Me.AngleList1)
        Me.Controls.Add(Me.lblProject)
        Me.Controls.Add(Me.ProjectList)
        Me.Controls.Add(Me.bDigitize)
        Me.Controls.Add(Me.bExit)
        Me.Name = "FormMBuilderConstruction"
        Me.RootElement.ApplyShapeToControl = True
        Me.Text = "Add Construction"
        CType(Me.Height2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Height1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bUpdate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bDelete, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Y2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.X2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Y1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.X1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bNew, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblSurface1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SurfaceList1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblConstructionType, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ConstructionTypeList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblConstruction, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ConstructionList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblAngle1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DBList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblDB, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.AngleList1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblProject, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ProjectList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bDigitize, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bExit, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblSurface2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SurfaceList2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Y, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.X, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.AngleList2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Depth, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Width, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Diameter, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Z, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Z1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Z2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Z4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Z3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Y4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.X4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Y3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.X3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Description, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LblActive, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cActive, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LblGeometryType, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LblAngle2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LblColor1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LblColor2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LblDiameter, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LblXYZ, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LblDescription, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LblDepth, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LblWidth, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LblHeight2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LblHeight1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LblXYZ1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LblXYZ2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LblXYZ3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LblXYZ4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Color1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Color2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GeometryTypeList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Height2 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents Height1 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents bUpdate As Telerik.WinControls.UI.RadButton
    Friend WithEvents bDelete As Telerik.WinControls.UI.RadButton
    Friend WithEvents Y2 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents X2 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents Y1 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents X1 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents bNew As Telerik.WinControls.UI.RadButton
    Friend WithEvents lblSurface1 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents SurfaceList1 As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents lblConstructionType As Telerik.WinControls.UI.RadLabel
    Friend WithEvents ConstructionTypeList As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents lblConstruction As Telerik.WinControls.UI.RadLabel
    Friend WithEvents ConstructionList As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents lblAngle1 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents DBList As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents lblDB As Telerik.WinControls.UI.RadLabel
    Friend WithEvents AngleList1 As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents lblProject As Telerik.WinControls.UI.RadLabel
    Friend WithEvents ProjectList As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents bDigitize As Telerik.WinControls.UI.RadButton
    Friend WithEvents bExit As Telerik.WinControls.UI.RadButton
    Friend WithEvents lblSurface2 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents SurfaceList2 As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents Y As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents X As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents AngleList2 As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents Depth As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents Width As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents Diameter As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents Z As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents Z4 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents Z1 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents Z2 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents Z3 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents Y4 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents X4 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents Y3 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents X3 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents Description As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents LblActive As Telerik.WinControls.UI.RadLabel
    Friend WithEvents cActive As Telerik.WinControls.UI.RadCheckBox
    Friend WithEvents LblGeometryType As Telerik.WinControls.UI.RadLabel
    Friend WithEvents LblAngle2 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents LblColor1 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents LblColor2 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents LblDiameter As Telerik.WinControls.UI.RadLabel
    Friend WithEvents LblXYZ As Telerik.WinControls.UI.RadLabel
    Friend WithEvents LblDescription As Telerik.WinControls.UI.RadLabel
    Friend WithEvents LblDepth As Telerik.WinControls.UI.RadLabel
    Friend WithEvents LblWidth As Telerik.WinControls.UI.RadLabel
    Friend WithEvents LblHeight2 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents LblHeight1 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents LblXYZ1 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents LblXYZ2 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents LblXYZ3 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents LblXYZ4 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Color1 As Telerik.WinControls.UI.RadColorBox
    Friend WithEvents Color2 As Telerik.WinControls.UI.RadColorBox
    Friend WithEvents GeometryTypeList As Telerik.WinControls.UI.RadDropDownList

End Class
