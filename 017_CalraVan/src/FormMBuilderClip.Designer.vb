<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class FormMBuilderClip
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
        Me.bClose = New Telerik.WinControls.UI.RadButton()
        Me.Distance = New Telerik.WinControls.UI.RadTextBox()
        Me.lblDistance = New Telerik.WinControls.UI.RadLabel()
        Me.bEnableCrossSection = New Telerik.WinControls.UI.RadCheckBox()
        Me.DistanceSlider = New Telerik.WinControls.UI.RadTrackBar()
        Me.bShowIntersections = New Telerik.WinControls.UI.RadCheckBox()
        Me.bShowCuttingPlane = New Telerik.WinControls.UI.RadCheckBox()
        Me.LblEnableCrossSection = New Telerik.WinControls.UI.RadLabel()
        Me.LblShowIntersections = New Telerik.WinControls.UI.RadLabel()
        Me.LblShowCuttingPlane = New Telerik.WinControls.UI.RadLabel()
        Me.LblFlip = New Telerik.WinControls.UI.RadLabel()
        Me.bFlip = New Telerik.WinControls.UI.RadCheckBox()
        Me.TiltSlider = New Telerik.WinControls.UI.RadTrackBar()
        Me.LblTilt = New Telerik.WinControls.UI.RadLabel()
        Me.RotationSlider = New Telerik.WinControls.UI.RadTrackBar()
        Me.LblRotation = New Telerik.WinControls.UI.RadLabel()
        Me.LblAlignment = New Telerik.WinControls.UI.RadLabel()
        Me.AlignmentList = New Telerik.WinControls.UI.RadDropDownList()
        Me.DBList = New Telerik.WinControls.UI.RadDropDownList()
        Me.LblDB = New Telerik.WinControls.UI.RadLabel()
        Me.LblProject = New Telerik.WinControls.UI.RadLabel()
        Me.ProjectList = New Telerik.WinControls.UI.RadDropDownList()
        Me.LblClipMethod = New Telerik.WinControls.UI.RadLabel()
        Me.ClipMethodList = New Telerik.WinControls.UI.RadDropDownList()
        Me.bClip1 = New Telerik.WinControls.UI.RadButton()
        Me.bClip2 = New Telerik.WinControls.UI.RadButton()
        Me.Tilt = New Telerik.WinControls.UI.RadTextBox()
        Me.Rotation = New Telerik.WinControls.UI.RadTextBox()
        Me.bClip3 = New Telerik.WinControls.UI.RadButton()
        CType(Me.bClose, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Distance, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblDistance, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bEnableCrossSection, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DistanceSlider, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bShowIntersections, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bShowCuttingPlane, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LblEnableCrossSection, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LblShowIntersections, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LblShowCuttingPlane, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LblFlip, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bFlip, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TiltSlider, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LblTilt, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RotationSlider, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LblRotation, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LblAlignment, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.AlignmentList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DBList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LblDB, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LblProject, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ProjectList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LblClipMethod, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ClipMethodList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bClip1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bClip2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Tilt, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Rotation, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bClip3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'bClose
        '
        Me.bClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bClose.Location = New System.Drawing.Point(308, 422)
        Me.bClose.Name = "bClose"
        Me.bClose.Size = New System.Drawing.Size(83, 24)
        Me.bClose.TabIndex = 576
        Me.bClose.Text = "Exit"
        '
        'Distance
        '
        Me.Distance.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Distance.Location = New System.Drawing.Point(148, 116)
        Me.Distance.Name = "Distance"
        '
        '
        '
        Me.Distance.RootElement.UseDefaultDisabledPaint = True
        Me.Distance.Size = New System.Drawing.Size(243, 20)
        Me.Distance.TabIndex = 579
        '
        'lblDistance
        '
        Me.lblDistance.Location = New System.Drawing.Point(12, 118)
        Me.lblDistance.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.lblDistance.Name = "lblDistance"
        Me.lblDistance.Size = New System.Drawing.Size(71, 18)
        Me.lblDistance.TabIndex = 580
        Me.lblDistance.Text = "Distance [m]:"
        '
        'bEnableCrossSection
        '
        Me.bEnableCrossSection.Location = New System.Drawing.Point(148, 365)
        Me.bEnableCrossSection.Name = "bEnableCrossSection"
        Me.bEnableCrossSection.Size = New System.Drawing.Size(15, 15)
        Me.bEnableCrossSection.TabIndex = 582
        '
        'DistanceSlider
        '
        Me.DistanceSlider.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DistanceSlider.LabelStyle = Telerik.WinControls.UI.TrackBarLabelStyle.Both
        Me.DistanceSlider.LargeTickFrequency = 500
        Me.DistanceSlider.Location = New System.Drawing.Point(148, 142)
        Me.DistanceSlider.Maximum = 1000.0!
        Me.DistanceSlider.Minimum = -1000.0!
        Me.DistanceSlider.Name = "DistanceSlider"
        Me.DistanceSlider.Size = New System.Drawing.Size(243, 43)
        Me.DistanceSlider.SmallTickFrequency = 100
        Me.DistanceSlider.TabIndex = 583
        Me.DistanceSlider.TickStyle = Telerik.WinControls.Enumerations.TickStyles.BottomRight
        '
        'bShowIntersections
        '
        Me.bShowIntersections.Location = New System.Drawing.Point(148, 386)
        Me.bShowIntersections.Name = "bShowIntersections"
        Me.bShowIntersections.Size = New System.Drawing.Size(15, 15)
        Me.bShowIntersections.TabIndex = 584
        '
        'bShowCuttingPlane
        '
        Me.bShowCuttingPlane.Location = New System.Drawing.Point(148, 407)
        Me.bShowCuttingPlane.Name = "bShowCuttingPlane"
        Me.bShowCuttingPlane.Size = New System.Drawing.Size(15, 15)
        Me.bShowCuttingPlane.TabIndex = 585
        '
        'LblEnableCrossSection
        '
        Me.LblEnableCrossSection.Location = New System.Drawing.Point(12, 362)
        Me.LblEnableCrossSection.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.LblEnableCrossSection.Name = "LblEnableCrossSection"
        Me.LblEnableCrossSection.Size = New System.Drawing.Size(115, 18)
        Me.LblEnableCrossSection.TabIndex = 586
        Me.LblEnableCrossSection.Text = "Enable Cross Section?"
        '
        'LblShowIntersections
        '
        Me.LblShowIntersections.Location = New System.Drawing.Point(12, 383)
        Me.LblShowIntersections.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.LblShowIntersections.Name = "LblShowIntersections"
        Me.LblShowIntersections.Size = New System.Drawing.Size(105, 18)
        Me.LblShowIntersections.TabIndex = 587
        Me.LblShowIntersections.Text = "Show Intersections?"
        '
        'LblShowCuttingPlane
        '
        Me.LblShowCuttingPlane.Location = New System.Drawing.Point(12, 407)
        Me.LblShowCuttingPlane.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.LblShowCuttingPlane.Name = "LblShowCuttingPlane"
        Me.LblShowCuttingPlane.Size = New System.Drawing.Size(109, 18)
        Me.LblShowCuttingPlane.TabIndex = 588
        Me.LblShowCuttingPlane.Text = "Show Cutting Plane?"
        '
        'LblFlip
        '
        Me.LblFlip.Location = New System.Drawing.Point(12, 428)
        Me.LblFlip.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.LblFlip.Name = "LblFlip"
        Me.LblFlip.Size = New System.Drawing.Size(29, 18)
        Me.LblFlip.TabIndex = 590
        Me.LblFlip.Text = "Flip?"
        '
        'bFlip
        '
        Me.bFlip.Location = New System.Drawing.Point(148, 428)
        Me.bFlip.Name = "bFlip"
        Me.bFlip.Size = New System.Drawing.Size(15, 15)
        Me.bFlip.TabIndex = 589
        '
        'TiltSlider
        '
        Me.TiltSlider.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TiltSlider.LabelStyle = Telerik.WinControls.UI.TrackBarLabelStyle.Both
        Me.TiltSlider.LargeTickFrequency = 30
        Me.TiltSlider.Location = New System.Drawing.Point(150, 217)
        Me.TiltSlider.Maximum = 90.0!
        Me.TiltSlider.Minimum = -90.0!
        Me.TiltSlider.Name = "TiltSlider"
        Me.TiltSlider.Size = New System.Drawing.Size(242, 43)
        Me.TiltSlider.SmallTickFrequency = 5
        Me.TiltSlider.TabIndex = 593
        Me.TiltSlider.TickStyle = Telerik.WinControls.Enumerations.TickStyles.BottomRight
        '
        'LblTilt
        '
        Me.LblTilt.Location = New System.Drawing.Point(12, 193)
        Me.LblTilt.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.LblTilt.Name = "LblTilt"
        Me.LblTilt.Size = New System.Drawing.Size(56, 18)
        Me.LblTilt.TabIndex = 592
        Me.LblTilt.Text = "Tilt Angle:"
        '
        'RotationSlider
        '
        Me.RotationSlider.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RotationSlider.LabelStyle = Telerik.WinControls.UI.TrackBarLabelStyle.Both
        Me.RotationSlider.LargeTickFrequency = 30
        Me.RotationSlider.Location = New System.Drawing.Point(150, 292)
        Me.RotationSlider.Maximum = 90.0!
        Me.RotationSlider.Minimum = -90.0!
        Me.RotationSlider.Name = "RotationSlider"
        Me.RotationSlider.Size = New System.Drawing.Size(242, 43)
        Me.RotationSlider.SmallTickFrequency = 5
        Me.RotationSlider.TabIndex = 597
        Me.RotationSlider.TickStyle = Telerik.WinControls.Enumerations.TickStyles.BottomRight
        '
        'LblRotation
        '
        Me.LblRotation.Location = New System.Drawing.Point(12, 268)
        Me.LblRotation.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.LblRotation.Name = "LblRotation"
        Me.LblRotation.Size = New System.Drawing.Size(83, 18)
        Me.LblRotation.TabIndex = 596
        Me.LblRotation.Text = "Rotation Angle:"
        '
        'LblAlignment
        '
        Me.LblAlignment.Location = New System.Drawing.Point(12, 90)
        Me.LblAlignment.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.LblAlignment.Name = "LblAlignment"
        Me.LblAlignment.Size = New System.Drawing.Size(60, 18)
        Me.LblAlignment.TabIndex = 603
        Me.LblAlignment.Text = "Alignment:"
        '
        'AlignmentList
        '
        Me.AlignmentList.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.AlignmentList.AutoCompleteDisplayMember = Nothing
        Me.AlignmentList.AutoCompleteValueMember = Nothing
        Me.AlignmentList.DropDownSizingMode = Telerik.WinControls.UI.SizingMode.UpDownAndRightBottom
        Me.AlignmentList.Location = New System.Drawing.Point(148, 90)
        Me.AlignmentList.Name = "AlignmentList"
        '
        '
        '
        Me.AlignmentList.RootElement.UseDefaultDisabledPaint = True
        Me.AlignmentList.Size = New System.Drawing.Size(243, 20)
        Me.AlignmentList.TabIndex = 602
        '
        'DBList
        '
        Me.DBList.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DBList.AutoCompleteDisplayMember = Nothing
        Me.DBList.AutoCompleteValueMember = Nothing
        Me.DBList.DropDownSizingMode = Telerik.WinControls.UI.SizingMode.UpDownAndRightBottom
        Me.DBList.Location = New System.Drawing.Point(148, 38)
        Me.DBList.Name = "DBList"
        '
        '
        '
        Me.DBList.RootElement.UseDefaultDisabledPaint = True
        Me.DBList.Size = New System.Drawing.Size(244, 20)
        Me.DBList.TabIndex = 601
        '
        'LblDB
        '
        Me.LblDB.Location = New System.Drawing.Point(12, 38)
        Me.LblDB.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.LblDB.Name = "LblDB"
        Me.LblDB.Size = New System.Drawing.Size(55, 18)
        Me.LblDB.TabIndex = 600
        Me.LblDB.Text = "Database:"
        '
        'LblProject
        '
        Me.LblProject.Location = New System.Drawing.Point(12, 64)
        Me.LblProject.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.LblProject.Name = "LblProject"
        Me.LblProject.Size = New System.Drawing.Size(43, 18)
        Me.LblProject.TabIndex = 599
        Me.LblProject.Text = "Project:"
        '
        'ProjectList
        '
        Me.ProjectList.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ProjectList.AutoCompleteDisplayMember = Nothing
        Me.ProjectList.AutoCompleteValueMember = Nothing
        Me.ProjectList.DropDownSizingMode = Telerik.WinControls.UI.SizingMode.UpDownAndRightBottom
        Me.ProjectList.Location = New System.Drawing.Point(148, 64)
        Me.ProjectList.Name = "ProjectList"
        '
        '
        '
        Me.ProjectList.RootElement.UseDefaultDisabledPaint = True
        Me.ProjectList.Size = New System.Drawing.Size(243, 20)
        Me.ProjectList.TabIndex = 598
        '
        'LblClipMethod
        '
        Me.LblClipMethod.Location = New System.Drawing.Point(12, 12)
        Me.LblClipMethod.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.LblClipMethod.Name = "LblClipMethod"
        Me.LblClipMethod.Size = New System.Drawing.Size(71, 18)
        Me.LblClipMethod.TabIndex = 605
        Me.LblClipMethod.Text = "Clip Method:"
        '
        'ClipMethodList
        '
        Me.ClipMethodList.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ClipMethodList.AutoCompleteDisplayMember = Nothing
        Me.ClipMethodList.AutoCompleteValueMember = Nothing
        Me.ClipMethodList.DropDownSizingMode = Telerik.WinControls.UI.SizingMode.UpDownAndRightBottom
        Me.ClipMethodList.Location = New System.Drawing.Point(148, 12)
        Me.ClipMethodList.Name = "ClipMethodList"
        '
        '
        '
        Me.ClipMethodList.RootElement.UseDefaultDisabledPaint = True
        Me.ClipMethodList.Size = New System.Drawing.Size(243, 20)
        Me.ClipMethodList.TabIndex = 604
        '
        'bClip1
        '
        Me.bClip1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bClip1.Location = New System.Drawing.Point(307, 362)
        Me.bClip1.Name = "bClip1"
        Me.bClip1.Size = New System.Drawing.Size(83, 24)
        Me.bClip1.TabIndex = 606
        Me.bClip1.Text = "Clip 1"
        '
        'bClip2
        '
        Me.bClip2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bClip2.Location = New System.Drawing.Point(308, 392)
        Me.bClip2.Name = "bClip2"
        Me.bClip2.Size = New System.Drawing.Size(83, 24)
        Me.bClip2.TabIndex = 607
        Me.bClip2.Text = "Clip 2"
        Me.bClip2.Visible = False
        '
        'Tilt
        '
        Me.Tilt.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Tilt.Location = New System.Drawing.Point(149, 191)
        Me.Tilt.Name = "Tilt"
        '
        '
        '
        Me.Tilt.RootElement.UseDefaultDisabledPaint = True
        Me.Tilt.Size = New System.Drawing.Size(243, 20)
        Me.Tilt.TabIndex = 608
        '
        'Rotation
        '
        Me.Rotation.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Rotation.Location = New System.Drawing.Point(149, 266)
        Me.Rotation.Name = "Rotation"
        '
        '
        '
        Me.Rotation.RootElement.UseDefaultDisabledPaint = True
        Me.Rotation.Size = New System.Drawing.Size(243, 20)
        Me.Rotation.TabIndex = 609
        '
        'bClip3
        '
        Me.bClip3.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bClip3.Location = New System.Drawing.Point(209, 392)
        Me.bClip3.Name = "bClip3"
        Me.bClip3.Size = New System.Drawing.Size(83, 24)
        Me.bClip3.TabIndex = 610
        Me.bClip3.Text = "Clip 3"
        Me.bClip3.Visible = False
        '
        'FormMBuilderClip
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(402, 469)
        Me.Controls.Add(Me.bClip3)
        Me.Controls.Add(Me.Rotation)
        Me.Controls.Add(Me.Tilt)
        Me.Controls.Add(Me.bClip2)
        Me.Controls.Add(Me.bClip1)
        Me.Controls.Add(Me.LblClipMethod)
        Me.Controls.Add(Me.ClipMethodList)
        Me.Controls.Add(Me.LblAlignment)
        Me.Controls.Add(Me.AlignmentList)
        Me.Controls.Add(Me.DBList)
        Me.Controls.Add(Me.LblDB)
        Me.Controls.Add(Me.LblProject)
        Me.Controls.Add(Me.ProjectList)
        Me.Controls.Add(Me.RotationSlider)
        Me.Controls.Add(Me.LblRotation)
        Me.Controls.Add(Me.TiltSlider)
        Me.Controls.Add(Me.LblTilt)
        Me.Controls.Add(Me.LblFlip)
        Me.Controls.Add(Me.bFlip)
        Me.Controls.Add(Me.LblShowCuttingPlane)
        Me.Controls.Add(Me.LblShowIntersections)
        Me.Controls.Add(Me.LblEnableCrossSection)
        Me.Controls.Add(Me.bShowCuttingPlane)
        Me.Controls.Add(Me.bShowIntersections)
        Me.Controls.Add(Me.DistanceSlider)
        Me.Controls.Add(Me.bEnableCrossSection)
        Me.Controls.Add(Me.lblDistance)
        Me.Controls.Add(Me.Distance)
        Me.Controls.Add(Me.bClose)
        Me.Name = "FormMBuilderClip"
        Me.RootElement.ApplyShapeToControl = True
        Me.Text = "FormMBuilderClip"
        CType(Me.bClose, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Distance, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblDistance, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bEnableCrossSection, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DistanceSlider, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bShowIntersections, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bShowCuttingPlane, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LblEnableCrossSection, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LblShowIntersections, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LblShowCuttingPlane, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LblFlip, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bFlip, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TiltSlider, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LblTilt, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RotationSlider, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LblRotation, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LblAlignment, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.AlignmentList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DBList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LblDB, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LblProject, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ProjectList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LblClipMethod, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ClipMethodList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bClip1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bClip2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Tilt, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Rotation, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bClip3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents bClose As Telerik.WinControls.UI.RadButton
    Friend WithEvents Distance As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents lblDistance As Telerik.WinControls.UI.RadLabel
    Friend WithEvents bEnableCrossSection As Telerik.WinControls.UI.RadCheckBox
    Friend WithEvents DistanceSlider As Telerik.WinControls.UI.RadTrackBar
    Friend WithEvents bShowIntersections As Telerik.WinControls.UI.RadCheckBox
    Friend WithEvents bShowCuttingPlane As Telerik.WinControls.UI.RadCheckBox
    Friend WithEvents LblEnableCrossSection As Telerik.WinControls.UI.RadLabel
    Friend WithEvents LblShowIntersections As Telerik.WinControls.UI.RadLabel
    Friend WithEvents LblShowCuttingPlane As Telerik.WinControls.UI.RadLabel
    Friend WithEvents LblFlip As Telerik.WinControls.UI.RadLabel
    Friend WithEvents bFlip As Telerik.WinControls.UI.RadCheckBox
    Friend WithEvents TiltSlider As Telerik.WinControls.UI.RadTrackBar
    Friend WithEvents LblTilt As Telerik.WinControls.UI.RadLabel
    Friend WithEvents RotationSlider As Telerik.WinControls.UI.RadTrackBar
    Friend WithEvents LblRotation As Telerik.WinControls.UI.RadLabel
    Friend WithEvents LblAlignment As Telerik.WinControls.UI.RadLabel
    Friend WithEvents AlignmentList As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents DBList As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents LblDB As Telerik.WinControls.UI.RadLabel
    Friend WithEvents LblProject As Telerik.WinControls.UI.RadLabel
    Friend WithEvents ProjectList As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents LblClipMethod As Telerik.WinControls.UI.RadLabel
    Friend WithEvents ClipMethodList As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents bClip1 As Telerik.WinControls.UI.RadButton
    Friend WithEvents bClip2 As Telerik.WinControls.UI.RadButton
    Friend WithEvents Tilt As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents Rotation As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents bClip3 As Telerik.WinControls.UI.RadButton
End Class
