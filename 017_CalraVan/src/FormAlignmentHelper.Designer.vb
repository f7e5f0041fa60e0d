<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormAlignmentHelper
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
        Me.AlignmentName = New Telerik.WinControls.UI.RadTextBox()
        Me.lblAlignmentName = New System.Windows.Forms.Label()
        Me.lblAlignment = New Telerik.WinControls.UI.RadLabel()
        Me.AlignmentList = New Telerik.WinControls.UI.RadDropDownList()
        Me.DBList = New Telerik.WinControls.UI.RadDropDownList()
        Me.lblDB = New Telerik.WinControls.UI.RadLabel()
        Me.lblProject = New Telerik.WinControls.UI.RadLabel()
        Me.ProjectList = New Telerik.WinControls.UI.RadDropDownList()
        Me.RadLabel1 = New Telerik.WinControls.UI.RadLabel()
        Me.sAlignmentId = New Telerik.WinControls.UI.RadDropDownList()
        Me.Station1 = New Telerik.WinControls.UI.RadTextBox()
        Me.LblStation1 = New System.Windows.Forms.Label()
        Me.bUpdate = New Telerik.WinControls.UI.RadButton()
        Me.bDelete = New Telerik.WinControls.UI.RadButton()
        Me.bNew = New Telerik.WinControls.UI.RadButton()
        Me.bExit = New Telerik.WinControls.UI.RadButton()
        Me.Station2 = New Telerik.WinControls.UI.RadTextBox()
        Me.LblStation2 = New System.Windows.Forms.Label()
        Me.Offset = New Telerik.WinControls.UI.RadTextBox()
        Me.LblOffset = New System.Windows.Forms.Label()
        Me.bUpdateStationsFromCoordinates = New Telerik.WinControls.UI.RadButton()
        Me.bUpdateWKTFromCoordinates = New Telerik.WinControls.UI.RadButton()
        Me.bCompressCoordinates = New Telerik.WinControls.UI.RadButton()
        Me.bCopy = New Telerik.WinControls.UI.RadButton()
        Me.bReverseStations = New Telerik.WinControls.UI.RadButton()
        Me.bUpdateToMasterStations = New Telerik.WinControls.UI.RadButton()
        Me.bUpdateSequencesFromStations = New Telerik.WinControls.UI.RadButton()
        Me.lblDistance = New Telerik.WinControls.UI.RadLabel()
        Me.IntervalList = New Telerik.WinControls.UI.RadDropDownList()
        Me.bInsertStations = New Telerik.WinControls.UI.RadButton()
        Me.lblImportData = New Telerik.WinControls.UI.RadLabel()
        Me.bImportData = New Telerik.WinControls.UI.RadButton()
        Me.ImportData = New Telerik.WinControls.UI.RadTextBoxControl()
        Me.bUpdateStationsAtStartAndEnd = New Telerik.WinControls.UI.RadButton()
        Me.bUpdateXYZCoordinatesFromStations = New Telerik.WinControls.UI.RadButton()
        Me.bPointsUpdateCoordinates = New Telerik.WinControls.UI.RadButton()
        Me.bCopyAndOffsetAlignment = New Telerik.WinControls.UI.RadButton()
        Me.bPointsUpdateStationAndOffset = New Telerik.WinControls.UI.RadButton()
        Me.bUpdateVerticalAlignment = New Telerik.WinControls.UI.RadButton()
        Me.bUpdateXYCoordinatesFromStations = New Telerik.WinControls.UI.RadButton()
        Me.bPointsAddAlignmentLevelsToStrata = New Telerik.WinControls.UI.RadButton()
        Me.bInsertStationsActive = New Telerik.WinControls.UI.RadButton()
        CType(Me.AlignmentName, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblAlignment, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.AlignmentList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DBList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblDB, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblProject, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ProjectList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RadLabel1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.sAlignmentId, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Station1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bUpdate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bDelete, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bNew, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bExit, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Station2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Offset, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bUpdateStationsFromCoordinates, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bUpdateWKTFromCoordinates, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bCompressCoordinates, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bCopy, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bReverseStations, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bUpdateToMasterStations, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bUpdateSequencesFromStations, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblDistance, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IntervalList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bInsertStations, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblImportData, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bImportData, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ImportData, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bUpdateStationsAtStartAndEnd, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bUpdateXYZCoordinatesFromStations, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bPointsUpdateCoordinates, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bCopyAndOffsetAlignment, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bPointsUpdateStationAndOffset, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bUpdateVerticalAlignment, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bUpdateXYCoordinatesFromStations, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bPointsAddAlignmentLevelsToStrata, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bInsertStationsActive, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'AlignmentName
        '
        Me.AlignmentName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.AlignmentName.Location = New System.Drawing.Point(173, 90)
        Me.AlignmentName.Name = "AlignmentName"
        '
        '
        '
        Me.AlignmentName.RootElement.UseDefaultDisabledPaint = True
        Me.AlignmentName.Size = New System.Drawing.Size(409, 20)
        Me.AlignmentName.TabIndex = 582
        '
        'lblAlignmentName
        '
        Me.lblAlignmentName.Location = New System.Drawing.Point(14, 92)
        Me.lblAlignmentName.Name = "lblAlignmentName"
        Me.lblAlignmentName.Size = New System.Drawing.Size(140, 16)
        Me.lblAlignmentName.TabIndex = 581
        Me.lblAlignmentName.Text = "AlignmentName:"
        '
        'lblAlignment
        '
        Me.lblAlignment.Location = New System.Drawing.Point(14, 64)
        Me.lblAlignment.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.lblAlignment.Name = "lblAlignment"
        Me.lblAlignment.Size = New System.Drawing.Size(60, 18)
        Me.lblAlignment.TabIndex = 580
        Me.lblAlignment.Text = "Alignment:"
        '
        'AlignmentList
        '
        Me.AlignmentList.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.AlignmentList.AutoCompleteDisplayMember = Nothing
        Me.AlignmentList.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.AlignmentList.AutoCompleteValueMember = Nothing
        Me.AlignmentList.DropDownSizingMode = CType((Telerik.WinControls.UI.SizingMode.UpDown Or Telerik.WinControls.UI.SizingMode.RightBottom), Telerik.WinControls.UI.SizingMode)
        Me.AlignmentList.Location = New System.Drawing.Point(173, 64)
        Me.AlignmentList.Name = "AlignmentList"
        '
        '
        '
        Me.AlignmentList.RootElement.UseDefaultDisabledPaint = True
        Me.AlignmentList.Size = New System.Drawing.Size(409, 20)
        Me.AlignmentList.TabIndex = 579
        '
        'DBList
        '
        Me.DBList.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DBList.AutoCompleteDisplayMember = Nothing
        Me.DBList.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.DBList.AutoCompleteValueMember = Nothing
        Me.DBList.DropDownSizingMode = CType((Telerik.WinControls.UI.SizingMode.UpDown Or Telerik.WinControls.UI.SizingMode.RightBottom), Telerik.WinControls.UI.SizingMode)
        Me.DBList.Location = New System.Drawing.Point(173, 12)
        Me.DBList.Name = "DBList"
        '
        '
        '
        Me.DBList.RootElement.UseDefaultDisabledPaint = True
        Me.DBList.Size = New System.Drawing.Size(409, 20)
        Me.DBList.TabIndex = 578
        '
        'lblDB
        '
        Me.lblDB.Location = New System.Drawing.Point(14, 12)
        Me.lblDB.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.lblDB.Name = "lblDB"
        Me.lblDB.Size = New System.Drawing.Size(55, 18)
        Me.lblDB.TabIndex = 577
        Me.lblDB.Text = "Database:"
        '
        'lblProject
        '
        Me.lblProject.Location = New System.Drawing.Point(14, 38)
        Me.lblProject.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.lblProject.Name = "lblProject"
        Me.lblProject.Size = New System.Drawing.Size(43, 18)
        Me.lblProject.TabIndex = 576
        Me.lblProject.Text = "Project:"
        '
        'ProjectList
        '
        Me.ProjectList.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ProjectList.AutoCompleteDisplayMember = Nothing
        Me.ProjectList.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.ProjectList.AutoCompleteValueMember = Nothing
        Me.ProjectList.DropDownSizingMode = CType((Telerik.WinControls.UI.SizingMode.UpDown Or Telerik.WinControls.UI.SizingMode.RightBottom), Telerik.WinControls.UI.SizingMode)
        Me.ProjectList.Location = New System.Drawing.Point(173, 38)
        Me.ProjectList.Name = "ProjectList"
        '
        '
        '
        Me.ProjectList.RootElement.UseDefaultDisabledPaint = True
        Me.ProjectList.Size = New System.Drawing.Size(409, 20)
        Me.ProjectList.TabIndex = 575
        '
        'RadLabel1
        '
        Me.RadLabel1.Location = New System.Drawing.Point(14, 116)
        Me.RadLabel1.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.RadLabel1.Name = "RadLabel1"
        Me.RadLabel1.Size = New System.Drawing.Size(98, 18)
        Me.RadLabel1.TabIndex = 584
        Me.RadLabel1.Text = "Master Alignment:"
        '
        'sAlignmentId
        '
        Me.sAlignmentId.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.sAlignmentId.AutoCompleteDisplayMember = Nothing
        Me.sAlignmentId.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.sAlignmentId.AutoCompleteValueMember = Nothing
        Me.sAlignmentId.DropDownSizingMode = CType((Telerik.WinControls.UI.SizingMode.UpDown Or Telerik.WinControls.UI.SizingMode.RightBottom), Telerik.WinControls.UI.SizingMode)
        Me.sAlignmentId.Location = New System.Drawing.Point(173, 116)
        Me.sAlignmentId.Name = "sAlignmentId"
        '
        '
        '
        Me.sAlignmentId.RootElement.UseDefaultDisabledPaint = True
        Me.sAlignmentId.Size = New System.Drawing.Size(409, 20)
        Me.sAlignmentId.TabIndex = 583
        '
        'Station1
        '
        Me.Station1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Station1.Location = New System.Drawing.Point(173, 142)
        Me.Station1.Name = "Station1"
        '
        '
        '
        Me.Station1.RootElement.UseDefaultDisabledPaint = True
        Me.Station1.Size = New System.Drawing.Size(409, 20)
        Me.Station1.TabIndex = 586
        '
        'LblStation1
        '
        Me.LblStation1.Location = New System.Drawing.Point(14, 144)
        Me.LblStation1.Name = "LblStation1"
        Me.LblStation1.Size = New System.Drawing.Size(140, 16)
        Me.LblStation1.TabIndex = 585
        Me.LblStation1.Text = "Station 1 [m]:"
        '
        'bUpdate
        '
        Me.bUpdate.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bUpdate.Location = New System.Drawing.Point(173, 450)
        Me.bUpdate.Name = "bUpdate"
        Me.bUpdate.Size = New System.Drawing.Size(409, 24)
        Me.bUpdate.TabIndex = 589
        Me.bUpdate.Text = "Update"
        '
        'bDelete
        '
        Me.bDelete.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bDelete.Location = New System.Drawing.Point(173, 420)
        Me.bDelete.Name = "bDelete"
        Me.bDelete.Size = New System.Drawing.Size(409, 24)
        Me.bDelete.TabIndex = 588
        Me.bDelete.Text = "Delete"
        '
        'bNew
        '
        Me.bNew.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bNew.Location = New System.Drawing.Point(173, 360)
        Me.bNew.Name = "bNew"
        Me.bNew.Size = New System.Drawing.Size(409, 24)
        Me.bNew.TabIndex = 587
        Me.bNew.Text = "New"
        '
        'bExit
        '
        Me.bExit.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bExit.Location = New System.Drawing.Point(173, 1035)
        Me.bExit.Name = "bExit"
        Me.bExit.Size = New System.Drawing.Size(409, 24)
        Me.bExit.TabIndex = 590
        Me.bExit.Text = "Exit"
        '
        'Station2
        '
        Me.Station2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Station2.Location = New System.Drawing.Point(173, 168)
        Me.Station2.Name = "Station2"
        '
        '
        '
        Me.Station2.RootElement.UseDefaultDisabledPaint = True
        Me.Station2.Size = New System.Drawing.Size(409, 20)
        Me.Station2.TabIndex = 592
        '
        'LblStation2
        '
        Me.LblStation2.Location = New System.Drawing.Point(14, 170)
        Me.LblStation2.Name = "LblStation2"
        Me.LblStation2.Size = New System.Drawing.Size(140, 16)
        Me.LblStation2.TabIndex = 591
        Me.LblStation2.Text = "Station 2 [m]:"
        '
        'Offset
        '
        Me.Offset.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Offset.Location = New System.Drawing.Point(173, 194)
        Me.Offset.Name = "Offset"
        '
        '
        '
        Me.Offset.RootElement.UseDefaultDisabledPaint = True
        Me.Offset.Size = New System.Drawing.Size(409, 20)
        Me.Offset.TabIndex = 594
        '
        'LblOffset
        '
        Me.LblOffset.Location = New System.Drawing.Point(14, 196)
        Me.LblOffset.Name = "LblOffset"
        Me.LblOffset.Size = New System.Drawing.Size(140, 16)
        Me.LblOffset.TabIndex = 593
        Me.LblOffset.Text = "Offset [m]:"
        '
        'bUpdateStationsFromCoordinates
        '
        Me.bUpdateStationsFromCoordinates.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bUpdateStationsFromCoordinates.Location = New System.Drawing.Point(173, 554)
        Me.bUpdateStationsFromCoordinates.Name = "bUpdateStationsFromCoordinates"
        Me.bUpdateStationsFromCoordinates.Size = New System.Drawing.Size(409, 24)
        Me.bUpdateStationsFromCoordinates.TabIndex = 595
        Me.bUpdateStationsFromCoordinates.Text = "Update Stations from Coordinates"
        '
        'bUpdateWKTFromCoordinates
        '
        Me.bUpdateWKTFromCoordinates.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bUpdateWKTFromCoordinates.Location = New System.Drawing.Point(173, 734)
        Me.bUpdateWKTFromCoordinates.Name = "bUpdateWKTFromCoordinates"
        Me.bUpdateWKTFromCoordinates.Size = New System.Drawing.Size(409, 24)
        Me.bUpdateWKTFromCoordinates.TabIndex = 596
        Me.bUpdateWKTFromCoordinates.Text = "Update WKT from Coordinates"
        '
        'bCompressCoordinates
        '
        Me.bCompressCoordinates.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bCompressCoordinates.Location = New System.Drawing.Point(173, 764)
        Me.bCompressCoordinates.Name = "bCompressCoordinates"
        Me.bCompressCoordinates.Size = New System.Drawing.Size(409, 24)
        Me.bCompressCoordinates.TabIndex = 597
        Me.bCompressCoordinates.Text = "Compress Coordinates"
        '
        'bCopy
        '
        Me.bCopy.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bCopy.Location = New System.Drawing.Point(173, 390)
        Me.bCopy.Name = "bCopy"
        Me.bCopy.Size = New System.Drawing.Size(409, 24)
        Me.bCopy.TabIndex = 598
        Me.bCopy.Text = "Copy"
        '
        'bReverseStations
        '
        Me.bReverseStations.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bReverseStations.Location = New System.Drawing.Point(173, 794)
        Me.bReverseStations.Name = "bReverseStations"
        Me.bReverseStations.Size = New System.Drawing.Size(409, 24)
        Me.bReverseStations.TabIndex = 599
        Me.bReverseStations.Text = "Reverse Stations"
        '
        'bUpdateToMasterStations
        '
        Me.bUpdateToMasterStations.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bUpdateToMasterStations.Location = New System.Drawing.Point(173, 854)
        Me.bUpdateToMasterStations.Name = "bUpdateToMasterStations"
        Me.bUpdateToMasterStations.Size = New System.Drawing.Size(409, 24)
        Me.bUpdateToMasterStations.TabIndex = 600
        Me.bUpdateToMasterStations.Text = "Update Stations and Offsets from Master"
        '
        'bUpdateSequencesFromStations
        '
        Me.bUpdateSequencesFromStations.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bUpdateSequencesFromStations.Location = New System.Drawing.Point(173, 524)
        Me.bUpdateSequencesFromStations.Name = "bUpdateSequencesFromStations"
        Me.bUpdateSequencesFromStations.Size = New System.Drawing.Size(409, 24)
        Me.bUpdateSequencesFromStations.TabIndex = 601
        Me.bUpdateSequencesFromStations.Text = "Update Sequences from Stations"
        '
        'lblDistance
        '
        Me.lblDistance.Location = New System.Drawing.Point(14, 220)
        Me.lblDistance.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.lblDistance.Name = "lblDistance"
        Me.lblDistance.Size = New System.Drawing.Size(65, 18)
        Me.lblDistance.TabIndex = 603
        Me.lblDistance.Text = "Interval [m]:"
        '
        'IntervalList
        '
        Me.IntervalList.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.IntervalList.AutoCompleteDisplayMember = Nothing
        Me.IntervalList.AutoCompleteValueMember = Nothing
        Me.IntervalList.DropDownSizingMode = CType((Telerik.WinControls.UI.SizingMode.UpDown Or Telerik.WinControls.UI.SizingMode.RightBottom), Telerik.WinControls.UI.SizingMode)
        Me.IntervalList.Location = New System.Drawing.Point(173, 220)
        Me.IntervalList.Name = "IntervalList"
        '
        '
        '
        Me.IntervalList.RootElement.UseDefaultDisabledPaint = True
        Me.IntervalList.Size = New System.Drawing.Size(409, 20)
        Me.IntervalList.TabIndex = 602
        '
        'bInsertStations
        '
        Me.bInsertStations.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bInsertStations.Location = New System.Drawing.Point(173, 674)
        Me.bInsertStations.Name = "bInsertStations"
        Me.bInsertStations.Size = New System.Drawing.Size(409, 24)
        Me.bInsertStations.TabIndex = 604
        Me.bInsertStations.Text = "Insert Stations based on Interval"
        '
        'lblImportData
        '
        Me.lblImportData.Location = New System.Drawing.Point(14, 247)
        Me.lblImportData.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.lblImportData.Name = "lblImportData"
        Me.lblImportData.Size = New System.Drawing.Size(42, 18)
        Me.lblImportData.TabIndex = 671
        Me.lblImportData.Text = "Import:"
        '
        'bImportData
        '
        Me.bImportData.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bImportData.Location = New System.Drawing.Point(173, 494)
        Me.bImportData.Name = "bImportData"
        Me.bImportData.Size = New System.Drawing.Size(409, 24)
        Me.bImportData.TabIndex = 672
        Me.bImportData.Text = "Import Data"
        '
        'ImportData
        '
        Me.ImportData.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ImportData.Location = New System.Drawing.Point(173, 247)
        Me.ImportData.Name = "ImportData"
        Me.ImportData.Size = New System.Drawing.Size(409, 103)
        Me.ImportData.TabIndex = 673
        '
        'bUpdateStationsAtStartAndEnd
        '
        Me.bUpdateStationsAtStartAndEnd.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bUpdateStationsAtStartAndEnd.Location = New System.Drawing.Point(173, 644)
        Me.bUpdateStationsAtStartAndEnd.Name = "bUpdateStationsAtStartAndEnd"
        Me.bUpdateStationsAtStartAndEnd.Size = New System.Drawing.Size(409, 24)
        Me.bUpdateStationsAtStartAndEnd.TabIndex = 674
        Me.bUpdateStationsAtStartAndEnd.Text = "Update Stations 1 + 2"
        '
        'bUpdateXYZCoordinatesFromStations
        '
        Me.bUpdateXYZCoordinatesFromStations.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bUpdateXYZCoordinatesFromStations.Location = New System.Drawing.Point(173, 614)
        Me.bUpdateXYZCoordinatesFromStations.Name = "bUpdateXYZCoordinatesFromStations"
        Me.bUpdateXYZCoordinatesFromStations.Size = New System.Drawing.Size(409, 24)
        Me.bUpdateXYZCoordinatesFromStations.TabIndex = 675
        Me.bUpdateXYZCoordinatesFromStations.Text = "Update XYZ Coordinates from Stations"
        '
        'bPointsUpdateCoordinates
        '
        Me.bPointsUpdateCoordinates.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bPointsUpdateCoordinates.Location = New System.Drawing.Point(173, 926)
        Me.bPointsUpdateCoordinates.Name = "bPointsUpdateCoordinates"
        Me.bPointsUpdateCoordinates.Size = New System.Drawing.Size(409, 24)
        Me.bPointsUpdateCoordinates.TabIndex = 676
        Me.bPointsUpdateCoordinates.Text = "Points: Update Coordinates from Stations and OffSets"
        '
        'bCopyAndOffsetAlignment
        '
        Me.bCopyAndOffsetAlignment.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bCopyAndOffsetAlignment.Location = New System.Drawing.Point(173, 884)
        Me.bCopyAndOffsetAlignment.Name = "bCopyAndOffsetAlignment"
        Me.bCopyAndOffsetAlignment.Size = New System.Drawing.Size(409, 24)
        Me.bCopyAndOffsetAlignment.TabIndex = 677
        Me.bCopyAndOffsetAlignment.Text = "Copy and Offset Alignment"
        '
        'bPointsUpdateStationAndOffset
        '
        Me.bPointsUpdateStationAndOffset.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bPointsUpdateStationAndOffset.Location = New System.Drawing.Point(173, 956)
        Me.bPointsUpdateStationAndOffset.Name = "bPointsUpdateStationAndOffset"
        Me.bPointsUpdateStationAndOffset.Size = New System.Drawing.Size(409, 24)
        Me.bPointsUpdateStationAndOffset.TabIndex = 678
        Me.bPointsUpdateStationAndOffset.Text = "Points: Update Stations and OffSets from Coordinates"
        '
        'bUpdateVerticalAlignment
        '
        Me.bUpdateVerticalAlignment.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bUpdateVerticalAlignment.Location = New System.Drawing.Point(173, 824)
        Me.bUpdateVerticalAlignment.Name = "bUpdateVerticalAlignment"
        Me.bUpdateVerticalAlignment.Size = New System.Drawing.Size(409, 24)
        Me.bUpdateVerticalAlignment.TabIndex = 679
        Me.bUpdateVerticalAlignment.Text = "Update Vertical Alignment"
        '
        'bUpdateXYCoordinatesFromStations
        '
        Me.bUpdateXYCoordinatesFromStations.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bUpdateXYCoordinatesFromStations.Location = New System.Drawing.Point(173, 584)
        Me.bUpdateXYCoordinatesFromStations.Name = "bUpdateXYCoordinatesFromStations"
        Me.bUpdateXYCoordinatesFromStations.Size = New System.Drawing.Size(409, 24)
        Me.bUpdateXYCoordinatesFromStations.TabIndex = 680
        Me.bUpdateXYCoordinatesFromStations.Text = "Update XY Coordinates from Stations"
        '
        'bPointsAddAlignmentLevelsToStrata
        '
        Me.bPointsAddAlignmentLevelsToStrata.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bPointsAddAlignmentLevelsToStrata.Location = New System.Drawing.Point(173, 986)
        Me.bPointsAddAlignmentLevelsToStrata.Name = "bPointsAddAlignmentLevelsToStrata"
        Me.bPointsAddAlignmentLevelsToStrata.Size = New System.Drawing.Size(409, 24)
        Me.bPointsAddAlignmentLevelsToStrata.TabIndex = 681
        Me.bPointsAddAlignmentLevelsToStrata.Text = "Points: Add alignment levels to strata"
        '
        'bInsertStationsActive
        '
        Me.bInsertStationsActive.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bInsertStationsActive.Location = New System.Drawing.Point(173, 704)
        Me.bInsertStationsActive.Name = "bInsertStationsActive"
        Me.bInsertStationsActive.Size = New System.Drawing.Size(409, 24)
        Me.bInsertStationsActive.TabIndex = 682
        Me.bInsertStationsActive.Text = "Insert Stations based on Interval - Active Alignments"
        '
        'FormAlignmentHelper
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(594, 1120)
        Me.Controls.Add(Me.bInsertStationsActive)
        Me.Controls.Add(Me.bPointsAddAlignmentLevelsToStrata)
        Me.Controls.Add(Me.bUpdateXYCoordinatesFromStations)
        Me.Controls.Add(Me.bUpdateVerticalAlignment)
        Me.Controls.Add(Me.bPointsUpdateStationAndOffset)
        Me.Controls.Add(Me.bCopyAndOffsetAlignment)
        Me.Controls.Add(Me.bPointsUpdateCoordinates)
        Me.Controls.Add(Me.bUpdateXYZCoordinatesFromStations)
        Me.Controls.Add(Me.bUpdateStationsAtStartAndEnd)
        Me.Controls.Add(Me.ImportData)
        Me.Controls.Add(Me.bImportData)
        Me.Controls.Add(Me.lblImportData)
        Me.Controls.Add(Me.bInsertStations)
        Me.Controls.Add(Me.lblDistance)
        Me.Controls.Add(Me.IntervalList)
        Me.Controls.Add(Me.bUpdateSequencesFromStations)
        Me.Controls.Add(Me.bUpdateToMasterStations)
        Me.Controls.Add(Me.bReverseStations)
        Me.Controls.Add(Me.bCopy)
        Me.Controls.Add(Me.bCompressCoordinates)
        Me.Controls.Add(Me.bUpdateWKTFromCoordinates)
        Me.Controls.Add(Me.bUpdateStationsFromCoordinates)
        Me.Controls.Add(Me.Offset)
        Me.Controls.Add(Me.LblOffset)
        Me.Controls.Add(Me.Station2)
        Me.Controls.Add(Me.LblStation2)
        Me.Controls.Add(Me.bExit)
        Me.Controls.Add(Me.bUpdate)
        Me.Controls.Add(Me.bDelete)
        Me.Controls.Add(Me.bNew)
        Me.Controls.Add(Me.Station1)
        Me.Controls.Add(Me.LblStation1)
        Me.Controls.Add(Me.RadLabel1)
        Me.Controls.Add(Me.sAlignmentId)
        Me.Controls.Add(Me.AlignmentName)
        Me.Controls.Add(Me.lblAlignmentName)
        Me.Controls.Add(Me.lblAlignment)
        Me.Controls.Add(Me.AlignmentList)
        Me.Controls.Add(Me.DBList)
        Me.Controls.Add(Me.lblDB)
        Me.Controls.Add(Me.lblProject)
        Me.Controls.Add(Me.ProjectList)
        Me.Name = "FormAlignmentHelper"
        Me.Text = "FormAlignmentHelper"
        CType(Me.AlignmentName, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblAlignment, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.AlignmentList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DBList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblDB, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblProject, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ProjectList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RadLabel1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.sAlignmentId, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Station1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bUpdate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bDelete, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bNew, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bExit, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Station2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Offset, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bUpdateStationsFromCoordinates, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bUpdateWKTFromCoordinates, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bCompressCoordinates, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bCopy, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bReverseStations, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bUpdateToMasterStations, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bUpdateSequencesFromStations, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblDistance, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IntervalList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bInsertStations, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblImportData, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bImportData, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ImportData, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bUpdateStationsAtStartAndEnd, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bUpdateXYZCoordinatesFromStations, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bPointsUpdateCoordinates, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bCopyAndOffsetAlignment, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bPointsUpdateStationAndOffset, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bUpdateVerticalAlignment, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bUpdateXYCoordinatesFromStations, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bPointsAddAlignmentLevelsToStrata, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bInsertStationsActive, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents AlignmentName As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents lblAlignmentName As Label
    Friend WithEvents lblAlignment As Telerik.WinControls.UI.RadLabel
    Friend WithEvents AlignmentList As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents DBList As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents lblDB As Telerik.WinControls.UI.RadLabel
    Friend WithEvents lblProject As Telerik.WinControls.UI.RadLabel
    Friend WithEvents ProjectList As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents RadLabel1 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents sAlignmentId As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents Station1 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents LblStation1 As Label
    Friend WithEvents bUpdate As Telerik.WinControls.UI.RadButton
    Friend WithEvents bDelete As Telerik.WinControls.UI.RadButton
    Friend WithEvents bNew As Telerik.WinControls.UI.RadButton
    Friend WithEvents bExit As Telerik.WinControls.UI.RadButton
    Friend WithEvents Station2 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents LblStation2 As Label
    Friend WithEvents Offset As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents LblOffset As Label
    Friend WithEvents bUpdateStationsFromCoordinates As Telerik.WinControls.UI.RadButton
    Friend WithEvents bUpdateToMasterStations As Telerik.WinControls.UI.RadButton
    Friend WithEvents bUpdateWKTFromCoordinates As Telerik.WinControls.UI.RadButton
    Friend WithEvents bCompressCoordinates As Telerik.WinControls.UI.RadButton
    Friend WithEvents bCopy As Telerik.WinControls.UI.RadButton
    Friend WithEvents bReverseStations As Telerik.WinControls.UI.RadButton
    Friend WithEvents bUpdateSequencesFromStations As Telerik.WinControls.UI.RadButton
    Friend WithEvents lblDistance As Telerik.WinControls.UI.RadLabel
    Friend WithEvents IntervalList As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents bInsertStations As Telerik.WinControls.UI.RadButton
    Friend WithEvents lblImportData As Telerik.WinControls.UI.RadLabel
    Friend WithEvents bImportData As Telerik.WinControls.UI.RadButton
    Friend WithEvents ImportData As Telerik.WinControls.UI.RadTextBoxControl
    Friend WithEvents bUpdateStationsAtStartAndEnd As Telerik.WinControls.UI.RadButton
    Friend WithEvents bUpdateXYZCoordinatesFromStations As Telerik.WinControls.UI.RadButton
    Friend WithEvents bPointsUpdateCoordinates As Telerik.WinControls.UI.RadButton
    Friend WithEvents bCopyAndOffsetAlignment As Telerik.WinControls.UI.RadButton
    Friend WithEvents bPointsUpdateStationAndOffset As Telerik.WinControls.UI.RadButton
    Friend WithEvents bUpdateVerticalAlignment As Telerik.WinControls.UI.RadButton
    Friend WithEvents bUpdateXYCoordinatesFromStations As Telerik.WinControls.UI.RadButton
    Friend WithEvents bPointsAddAlignmentLevelsToStrata As Telerik.WinControls.UI.RadButton
    Friend WithEvents bInsertStationsActive As Telerik.WinControls.UI.RadButton
End Class
