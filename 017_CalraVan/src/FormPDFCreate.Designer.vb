<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormPDFCreate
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
        Me.bFindFile = New System.Windows.Forms.Button()
        Me.bCreate = New Telerik.WinControls.UI.RadButton()
        Me.bCancel = New Telerik.WinControls.UI.RadButton()
        Me.Overwrite = New Telerik.WinControls.UI.RadCheckBox()
        Me.MultibleFiles = New Telerik.WinControls.UI.RadCheckBox()
        Me.Append = New Telerik.WinControls.UI.RadCheckBox()
        Me.Display = New Telerik.WinControls.UI.RadCheckBox()
        Me.lblSetup = New Telerik.WinControls.UI.RadLabel()
        Me.SetupList = New Telerik.WinControls.UI.RadDropDownList()
        Me.Filename = New Telerik.WinControls.UI.RadTextBox()
        Me.lblFilename = New Telerik.WinControls.UI.RadLabel()
        Me.lblOverwrite = New Telerik.WinControls.UI.RadLabel()
        Me.lblMultibleFiles = New Telerik.WinControls.UI.RadLabel()
        Me.lblAppend = New Telerik.WinControls.UI.RadLabel()
        Me.lblDisplay = New Telerik.WinControls.UI.RadLabel()
        Me.lblVertScaleList = New Telerik.WinControls.UI.RadLabel()
        Me.VertScaleList = New Telerik.WinControls.UI.RadDropDownList()
        Me.lblHorzScaleList = New Telerik.WinControls.UI.RadLabel()
        Me.HorzScaleList = New Telerik.WinControls.UI.RadDropDownList()
        Me.lblMultiPageView = New Telerik.WinControls.UI.RadLabel()
        Me.MultiPageView = New Telerik.WinControls.UI.RadCheckBox()
        Me.lblHorzMajorGridIntervalList = New Telerik.WinControls.UI.RadLabel()
        Me.HorzMajorGridIntervalList = New Telerik.WinControls.UI.RadDropDownList()
        Me.lblHorzMinorGridIntervalList = New Telerik.WinControls.UI.RadLabel()
        Me.HorzMinorGridIntervalList = New Telerik.WinControls.UI.RadDropDownList()
        Me.lblVertMajorGridIntervalList = New Telerik.WinControls.UI.RadLabel()
        Me.VertMajorGridIntervalList = New Telerik.WinControls.UI.RadDropDownList()
        Me.lblVertMinorGridIntervalList = New Telerik.WinControls.UI.RadLabel()
        Me.VertMinorGridIntervalList = New Telerik.WinControls.UI.RadDropDownList()
        CType(Me.bCreate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bCancel, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Overwrite, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MultibleFiles, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Append, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Display, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblSetup, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SetupList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Filename, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblFilename, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblOverwrite, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblMultibleFiles, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblAppend, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblDisplay, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblVertScaleList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.VertScaleList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblHorzScaleList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.HorzScaleList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblMultiPageView, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MultiPageView, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblHorzMajorGridIntervalList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.HorzMajorGridIntervalList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblHorzMinorGridIntervalList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.HorzMinorGridIntervalList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblVertMajorGridIntervalList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.VertMajorGridIntervalList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblVertMinorGridIntervalList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.VertMinorGridIntervalList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'bFindFile
        '
        Me.bFindFile.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bFindFile.Location = New System.Drawing.Point(543, 12)
        Me.bFindFile.Name = "bFindFile"
        Me.bFindFile.Size = New System.Drawing.Size(23, 20)
        Me.bFindFile.TabIndex = 32
        Me.bFindFile.Text = "..."
        '
        'bCreate
        '
        Me.bCreate.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bCreate.Location = New System.Drawing.Point(393, 308)
        Me.bCreate.Name = "bCreate"
        Me.bCreate.Size = New System.Drawing.Size(69, 24)
        Me.bCreate.TabIndex = 497
        Me.bCreate.Text = "Create"
        '
        'bCancel
        '
        Me.bCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bCancel.Location = New System.Drawing.Point(468, 308)
        Me.bCancel.Name = "bCancel"
        Me.bCancel.Size = New System.Drawing.Size(69, 24)
        Me.bCancel.TabIndex = 496
        Me.bCancel.Text = "Cancel"
        '
        'Overwrite
        '
        Me.Overwrite.Location = New System.Drawing.Point(189, 245)
        Me.Overwrite.Name = "Overwrite"
        Me.Overwrite.Size = New System.Drawing.Size(15, 15)
        Me.Overwrite.TabIndex = 500
        '
        'MultibleFiles
        '
        Me.MultibleFiles.Location = New System.Drawing.Point(189, 266)
        Me.MultibleFiles.Name = "MultibleFiles"
        Me.MultibleFiles.Size = New System.Drawing.Size(15, 15)
        Me.MultibleFiles.TabIndex = 502
        '
        'Append
        '
        Me.Append.Location = New System.Drawing.Point(189, 287)
        Me.Append.Name = "Append"
        Me.Append.Size = New System.Drawing.Size(15, 15)
        Me.Append.TabIndex = 504
        '
        'Display
        '
        Me.Display.Location = New System.Drawing.Point(189, 308)
        Me.Display.Name = "Display"
        Me.Display.Size = New System.Drawing.Size(15, 15)
        Me.Display.TabIndex = 506
        '
        'lblSetup
        '
        Me.lblSetup.Location = New System.Drawing.Point(11, 196)
        Me.lblSetup.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.lblSetup.Name = "lblSetup"
        Me.lblSetup.Size = New System.Drawing.Size(37, 18)
        Me.lblSetup.TabIndex = 519
        Me.lblSetup.Text = "Setup:"
        '
        'SetupList
        '
        Me.SetupList.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SetupList.AutoCompleteDisplayMember = Nothing
        Me.SetupList.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.SetupList.AutoCompleteValueMember = Nothing
        Me.SetupList.DropDownSizingMode = Telerik.WinControls.UI.SizingMode.UpDownAndRight
        Me.SetupList.Location = New System.Drawing.Point(189, 196)
        Me.SetupList.Name = "SetupList"
        Me.SetupList.RootElement.UseDefaultDisabledPaint = True
        Me.SetupList.Size = New System.Drawing.Size(348, 20)
        Me.SetupList.TabIndex = 518
        '
        'Filename
        '
        Me.Filename.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Filename.Location = New System.Drawing.Point(189, 14)
        Me.Filename.Name = "Filename"
        Me.Filename.RootElement.UseDefaultDisabledPaint = True
        Me.Filename.Size = New System.Drawing.Size(348, 20)
        Me.Filename.TabIndex = 575
        '
        'lblFilename
        '
        Me.lblFilename.Location = New System.Drawing.Point(12, 15)
        Me.lblFilename.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.lblFilename.Name = "lblFilename"
        Me.lblFilename.Size = New System.Drawing.Size(53, 18)
        Me.lblFilename.TabIndex = 576
        Me.lblFilename.Text = "Filename:"
        '
        'lblOverwrite
        '
        Me.lblOverwrite.Location = New System.Drawing.Point(12, 242)
        Me.lblOverwrite.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.lblOverwrite.Name = "lblOverwrite"
        Me.lblOverwrite.Size = New System.Drawing.Size(119, 18)
        Me.lblOverwrite.TabIndex = 577
        Me.lblOverwrite.Text = "Overwrite existing file?"
        '
        'lblMultibleFiles
        '
        Me.lblMultibleFiles.Location = New System.Drawing.Point(12, 263)
        Me.lblMultibleFiles.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.lblMultibleFiles.Name = "lblMultibleFiles"
        Me.lblMultibleFiles.Size = New System.Drawing.Size(149, 18)
        Me.lblMultibleFiles.TabIndex = 520
        Me.lblMultibleFiles.Text = "Create file for each drawing?"
        '
        'lblAppend
        '
        Me.lblAppend.Location = New System.Drawing.Point(12, 284)
        Me.lblAppend.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.lblAppend.Name = "lblAppend"
        Me.lblAppend.Size = New System.Drawing.Size(167, 18)
        Me.lblAppend.TabIndex = 520
        Me.lblAppend.Text = "Append drawing to existing file?"
        '
        'lblDisplay
        '
        Me.lblDisplay.Location = New System.Drawing.Point(12, 307)
        Me.lblDisplay.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.lblDisplay.Name = "lblDisplay"
        Me.lblDisplay.Size = New System.Drawing.Size(118, 18)
        Me.lblDisplay.TabIndex = 578
        Me.lblDisplay.Text = "Display PDF in viewer?"
        '
        'lblVertScaleList
        '
        Me.lblVertScaleList.Location = New System.Drawing.Point(11, 118)
        Me.lblVertScaleList.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.lblVertScaleList.Name = "lblVertScaleList"
        Me.lblVertScaleList.Size = New System.Drawing.Size(75, 18)
        Me.lblVertScaleList.TabIndex = 580
        Me.lblVertScaleList.Text = "Vertical Scale:"
        '
        'VertScaleList
        '
        Me.VertScaleList.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.VertScaleList.AutoCompleteDisplayMember = Nothing
        Me.VertScaleList.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.VertScaleList.AutoCompleteValueMember = Nothing
        Me.VertScaleList.DropDownSizingMode = Telerik.WinControls.UI.SizingMode.UpDownAndRight
        Me.VertScaleList.Location = New System.Drawing.Point(189, 118)
        Me.VertScaleList.Name = "VertScaleList"
        Me.VertScaleList.RootElement.UseDefaultDisabledPaint = True
        Me.VertScaleList.Size = New System.Drawing.Size(348, 20)
        Me.VertScaleList.TabIndex = 579
        '
        'lblHorzScaleList
        '
        Me.lblHorzScaleList.Location = New System.Drawing.Point(11, 40)
        Me.lblHorzScaleList.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.lblHorzScaleList.Name = "lblHorzScaleList"
        Me.lblHorzScaleList.Size = New System.Drawing.Size(89, 18)
        Me.lblHorzScaleList.TabIndex = 584
        Me.lblHorzScaleList.Text = "Horizontal Scale:"
        '
        'HorzScaleList
        '
        Me.HorzScaleList.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.HorzScaleList.AutoCompleteDisplayMember = Nothing
        Me.HorzScaleList.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.HorzScaleList.AutoCompleteValueMember = Nothing
        Me.HorzScaleList.DropDownSizingMode = Telerik.WinControls.UI.SizingMode.UpDownAndRight
        Me.HorzScaleList.Location = New System.Drawing.Point(189, 40)
        Me.HorzScaleList.Name = "HorzScaleList"
        Me.HorzScaleList.RootElement.UseDefaultDisabledPaint = True
        Me.HorzScaleList.Size = New System.Drawing.Size(348, 20)
        Me.HorzScaleList.TabIndex = 583
        '
        'lblMultiPageView
        '
        Me.lblMultiPageView.Location = New System.Drawing.Point(12, 221)
        Me.lblMultiPageView.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.lblMultiPageView.Name = "lblMultiPageView"
        Me.lblMultiPageView.Size = New System.Drawing.Size(92, 18)
        Me.lblMultiPageView.TabIndex = 586
        Me.lblMultiPageView.Text = "Multi Page View?"
        '
        'MultiPageView
        '
        Me.MultiPageView.Location = New System.Drawing.Point(189, 224)
        Me.MultiPageView.Name = "MultiPageView"
        Me.MultiPageView.Size = New System.Drawing.Size(15, 15)
        Me.MultiPageView.TabIndex = 585
        '
        'lblHorzMajorGridIntervalList
        '
        Me.lblHorzMajorGridIntervalList.Location = New System.Drawing.Point(11, 66)
        Me.lblHorzMajorGridIntervalList.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.lblHorzMajorGridIntervalList.Name = "lblHorzMajorGridIntervalList"
        Me.lblHorzMajorGridIntervalList.Size = New System.Drawing.Size(157, 18)
        Me.lblHorzMajorGridIntervalList.TabIndex = 588
        Me.lblHorzMajorGridIntervalList.Text = "Horizontal Major Grid Interval:"
        '
        'HorzMajorGridIntervalList
        '
        Me.HorzMajorGridIntervalList.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.HorzMajorGridIntervalList.AutoCompleteDisplayMember = Nothing
        Me.HorzMajorGridIntervalList.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.HorzMajorGridIntervalList.AutoCompleteValueMember = Nothing
        Me.HorzMajorGridIntervalList.DropDownSizingMode = Telerik.WinControls.UI.SizingMode.UpDownAndRight
        Me.HorzMajorGridIntervalList.Location = New System.Drawing.Point(189, 66)
        Me.HorzMajorGridIntervalList.Name = "HorzMajorGridIntervalList"
        Me.HorzMajorGridIntervalList.RootElement.UseDefaultDisabledPaint = True
        Me.HorzMajorGridIntervalList.Size = New System.Drawing.Size(348, 20)
        Me.HorzMajorGridIntervalList.TabIndex = 587
        '
        'lblHorzMinorGridIntervalList
        '
        Me.lblHorzMinorGridIntervalList.Location = New System.Drawing.Point(11, 92)
        Me.lblHorzMinorGridIntervalList.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.lblHorzMinorGridIntervalList.Name = "lblHorzMinorGridIntervalList"
        Me.lblHorzMinorGridIntervalList.Size = New System.Drawing.Size(158, 18)
        Me.lblHorzMinorGridIntervalList.TabIndex = 590
        Me.lblHorzMinorGridIntervalList.Text = "Horizontal Minor Grid Interval:"
        '
        'HorzMinorGridIntervalList
        '
        Me.HorzMinorGridIntervalList.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.HorzMinorGridIntervalList.AutoCompleteDisplayMember = Nothing
        Me.HorzMinorGridIntervalList.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.HorzMinorGridIntervalList.AutoCompleteValueMember = Nothing
        Me.HorzMinorGridIntervalList.DropDownSizingMode = Telerik.WinControls.UI.SizingMode.UpDownAndRight
        Me.HorzMinorGridIntervalList.Location = New System.Drawing.Point(189, 92)
        Me.HorzMinorGridIntervalList.Name = "HorzMinorGridIntervalList"
        Me.HorzMinorGridIntervalList.RootElement.UseDefaultDisabledPaint = True
        Me.HorzMinorGridIntervalList.Size = New System.Drawing.Size(348, 20)
        Me.HorzMinorGridIntervalList.TabIndex = 589
        '
        'lblVertMajorGridIntervalList
        '
        Me.lblVertMajorGridIntervalList.Location = New System.Drawing.Point(11, 144)
        Me.lblVertMajorGridIntervalList.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.lblVertMajorGridIntervalList.Name = "lblVertMajorGridIntervalList"
        Me.lblVertMajorGridIntervalList.Size = New System.Drawing.Size(143, 18)
        Me.lblVertMajorGridIntervalList.TabIndex = 592
        Me.lblVertMajorGridIntervalList.Text = "Vertical Major Grid Interval:"
        '
        'VertMajorGridIntervalList
        '
        Me.VertMajorGridIntervalList.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.VertMajorGridIntervalList.AutoCompleteDisplayMember = Nothing
        Me.VertMajorGridIntervalList.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.VertMajorGridIntervalList.AutoCompleteValueMember = Nothing
        Me.VertMajorGridIntervalList.DropDownSizingMode = Telerik.WinControls.UI.SizingMode.UpDownAndRight
        Me.VertMajorGridIntervalList.Location = New System.Drawing.Point(189, 144)
        Me.VertMajorGridIntervalList.Name = "VertMajorGridIntervalList"
        Me.VertMajorGridIntervalList.RootElement.UseDefaultDisabledPaint = True
        Me.VertMajorGridIntervalList.Size = New System.Drawing.Size(348, 20)
        Me.VertMajorGridIntervalList.TabIndex = 591
        '
        'lblVertMinorGridIntervalList
        '
        Me.lblVertMinorGridIntervalList.Location = New System.Drawing.Point(11, 170)
        Me.lblVertMinorGridIntervalList.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.lblVertMinorGridIntervalList.Name = "lblVertMinorGridIntervalList"
        Me.lblVertMinorGridIntervalList.Size = New System.Drawing.Size(143, 18)
        Me.lblVertMinorGridIntervalList.TabIndex = 594
        Me.lblVertMinorGridIntervalList.Text = "Vertical Minor Grid Interval:"
        '
        'VertMinorGridIntervalList
        '
        Me.VertMinorGridIntervalList.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.VertMinorGridIntervalList.AutoCompleteDisplayMember = Nothing
        Me.VertMinorGridIntervalList.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.VertMinorGridIntervalList.AutoCompleteValueMember = Nothing
        Me.VertMinorGridIntervalList.DropDownSizingMode = Telerik.WinControls.UI.SizingMode.UpDownAndRight
        Me.VertMinorGridIntervalList.Location = New System.Drawing.Point(189, 170)
        Me.VertMinorGridIntervalList.Name = "VertMinorGridIntervalList"
        Me.VertMinorGridIntervalList.RootElement.UseDefaultDisabledPaint = True
        Me.VertMinorGridIntervalList.Size = New System.Drawing.Size(348, 20)
        Me.VertMinorGridIntervalList.TabIndex = 593
        '
        'FormPDFCreate
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(576, 344)
        Me.Controls.Add(Me.lblVertMinorGridIntervalList)
        Me.Controls.Add(Me.VertMinorGridIntervalList)
        Me.Controls.Add(Me.lblVertMajorGridIntervalList)
        Me.Controls.Add(Me.VertMajorGridIntervalList)
        Me.Controls.Add(Me.lblHorzMinorGridIntervalList)
        Me.Controls.Add(Me.HorzMinorGridIntervalList)
        Me.Controls.Add(Me.lblHorzMajorGridIntervalList)
        Me.Controls.Add(Me.HorzMajorGridIntervalList)
        Me.Controls.Add(Me.lblMultiPageView)
        Me.Controls.Add(Me.MultiPageView)
        Me.Controls.Add(Me.lblHorzScaleList)
        Me.Controls.Add(Me.HorzScaleList)
        Me.Controls.Add(Me.lblVertScaleList)
        Me.Controls.Add(Me.VertScaleList)
        Me.Controls.Add(Me.lblDisplay)
        Me.Controls.Add(Me.lblAppend)
        Me.Controls.Add(Me.lblMultibleFiles)
        Me.Controls.Add(Me.lblOverwrite)
        Me.Controls.Add(Me.lblFilename)
        Me.Controls.Add(Me.Filename)
        Me.Controls.Add(Me.lblSetup)
        Me.Controls.Add(Me.SetupList)
        Me.Controls.Add(Me.Display)
        Me.Controls.Add(Me.Append)
        Me.Controls.Add(Me.MultibleFiles)
        Me.Controls.Add(Me.Overwrite)
        Me.Controls.Add(Me.bCreate)
        Me.Controls.Add(Me.bCancel)
        Me.Controls.Add(Me.bFindFile)
        Me.Name = "FormPDFCreate"
        Me.RootElement.ApplyShapeToControl = True
        Me.Text = "Create PDF"
        CType(Me.bCreate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bCancel, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Overwrite, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MultibleFiles, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Append, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Display, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblSetup, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SetupList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Filename, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblFilename, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblOverwrite, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblMultibleFiles, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblAppend, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblDisplay, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblVertScaleList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.VertScaleList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblHorzScaleList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.HorzScaleList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblMultiPageView, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MultiPageView, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblHorzMajorGridIntervalList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.HorzMajorGridIntervalList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblHorzMinorGridIntervalList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.HorzMinorGridIntervalList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblVertMajorGridIntervalList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.VertMajorGridIntervalList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblVertMinorGridIntervalList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.VertMinorGridIntervalList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents bFindFile As System.Windows.Forms.Button
    Friend WithEvents bCreate As Telerik.WinControls.UI.RadButton
    Friend WithEvents bCancel As Telerik.WinControls.UI.RadButton
    Friend WithEvents Overwrite As Telerik.WinControls.UI.RadCheckBox
    Friend WithEvents MultibleFiles As Telerik.WinControls.UI.RadCheckBox
    Friend WithEvents Append As Telerik.WinControls.UI.RadCheckBox
    Friend WithEvents Display As Telerik.WinControls.UI.RadCheckBox
    Friend WithEvents lblSetup As Telerik.WinControls.UI.RadLabel
    Friend WithEvents SetupList As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents Filename As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents lblFilename As Telerik.WinControls.UI.RadLabel
    Friend WithEvents lblOverwrite As Telerik.WinControls.UI.RadLabel
    Friend WithEvents lblMultibleFiles As Telerik.WinControls.UI.RadLabel
    Friend WithEvents lblAppend As Telerik.WinControls.UI.RadLabel
    Friend WithEvents lblDisplay As Telerik.WinControls.UI.RadLabel
    Friend WithEvents lblVertScaleList As Telerik.WinControls.UI.RadLabel
    Friend WithEvents VertScaleList As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents lblHorzScaleList As Telerik.WinControls.UI.RadLabel
    Friend WithEvents HorzScaleList As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents lblMultiPageView As Telerik.WinControls.UI.RadLabel
    Friend WithEvents MultiPageView As Telerik.WinControls.UI.RadCheckBox
    Friend WithEvents lblHorzMajorGridIntervalList As Telerik.WinControls.UI.RadLabel
    Friend WithEvents HorzMajorGridIntervalList As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents lblHorzMinorGridIntervalList As Telerik.WinControls.UI.RadLabel
    Friend WithEvents HorzMinorGridIntervalList As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents lblVertMajorGridIntervalList As Telerik.WinControls.UI.RadLabel
    Friend WithEvents VertMajorGridIntervalList As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents lblVertMinorGridIntervalList As Telerik.WinControls.UI.RadLabel
    Friend WithEvents VertMinorGridIntervalList As Telerik.WinControls.UI.RadDropDownList
End Class
