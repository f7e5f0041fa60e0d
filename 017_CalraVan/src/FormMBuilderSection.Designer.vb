<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormMBuilderSection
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
        Me.bDisplay = New Telerik.WinControls.UI.RadButton()
        Me.bDelete = New Telerik.WinControls.UI.RadButton()
        Me.Y2 = New Telerik.WinControls.UI.RadTextBox()
        Me.lblY2 = New System.Windows.Forms.Label()
        Me.X2 = New Telerik.WinControls.UI.RadTextBox()
        Me.lblX2 = New System.Windows.Forms.Label()
        Me.Y1 = New Telerik.WinControls.UI.RadTextBox()
        Me.lblY1 = New System.Windows.Forms.Label()
        Me.X1 = New Telerik.WinControls.UI.RadTextBox()
        Me.lblX1 = New System.Windows.Forms.Label()
        Me.bNew = New Telerik.WinControls.UI.RadButton()
        Me.lblAlignment = New Telerik.WinControls.UI.RadLabel()
        Me.AlignmentList = New Telerik.WinControls.UI.RadDropDownList()
        Me.lblPointSearchMethod = New Telerik.WinControls.UI.RadLabel()
        Me.PointSearchMethodList = New Telerik.WinControls.UI.RadDropDownList()
        Me.lblSection = New Telerik.WinControls.UI.RadLabel()
        Me.SectionList = New Telerik.WinControls.UI.RadDropDownList()
        Me.lblSearchDistance = New Telerik.WinControls.UI.RadLabel()
        Me.DBList = New Telerik.WinControls.UI.RadDropDownList()
        Me.lblDB = New Telerik.WinControls.UI.RadLabel()
        Me.SearchDistanceList = New Telerik.WinControls.UI.RadDropDownList()
        Me.lblProject = New Telerik.WinControls.UI.RadLabel()
        Me.ProjectList = New Telerik.WinControls.UI.RadDropDownList()
        Me.bSearch = New Telerik.WinControls.UI.RadButton()
        Me.bExit = New Telerik.WinControls.UI.RadButton()
        CType(Me.Station2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Station1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bDisplay, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bDelete, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Y2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.X2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Y1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.X1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bNew, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblAlignment, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.AlignmentList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblPointSearchMethod, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PointSearchMethodList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblSection, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SectionList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblSearchDistance, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DBList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblDB, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SearchDistanceList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblProject, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ProjectList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bSearch, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bExit, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Station2
        '
        Me.Station2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Station2.Location = New System.Drawing.Point(178, 170)
        Me.Station2.Name = "Station2"
        Me.Station2.RootElement.UseDefaultDisabledPaint = True
        Me.Station2.Size = New System.Drawing.Size(232, 20)
        Me.Station2.TabIndex = 621
        '
        'lblStation2
        '
        Me.lblStation2.Location = New System.Drawing.Point(15, 172)
        Me.lblStation2.Name = "lblStation2"
        Me.lblStation2.Size = New System.Drawing.Size(90, 16)
        Me.lblStation2.TabIndex = 620
        Me.lblStation2.Text = "Station 2:"
        '
        'Station1
        '
        Me.Station1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Station1.Location = New System.Drawing.Point(178, 144)
        Me.Station1.Name = "Station1"
        Me.Station1.RootElement.UseDefaultDisabledPaint = True
        Me.Station1.Size = New System.Drawing.Size(232, 20)
        Me.Station1.TabIndex = 619
        '
        'lblStation1
        '
        Me.lblStation1.Location = New System.Drawing.Point(15, 146)
        Me.lblStation1.Name = "lblStation1"
        Me.lblStation1.Size = New System.Drawing.Size(90, 16)
        Me.lblStation1.TabIndex = 618
        Me.lblStation1.Text = "Station 1:"
        '
        'bDisplay
        '
        Me.bDisplay.Location = New System.Drawing.Point(179, 337)
        Me.bDisplay.Name = "bDisplay"
        Me.bDisplay.Size = New System.Drawing.Size(81, 24)
        Me.bDisplay.TabIndex = 617
        Me.bDisplay.Text = "Display"
        '
        'bDelete
        '
        Me.bDelete.Location = New System.Drawing.Point(87, 337)
        Me.bDelete.Name = "bDelete"
        Me.bDelete.Size = New System.Drawing.Size(69, 24)
        Me.bDelete.TabIndex = 616
        Me.bDelete.Text = "Delete"
        '
        'Y2
        '
        Me.Y2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Y2.Location = New System.Drawing.Point(178, 274)
        Me.Y2.Name = "Y2"
        Me.Y2.RootElement.UseDefaultDisabledPaint = True
        Me.Y2.Size = New System.Drawing.Size(232, 20)
        Me.Y2.TabIndex = 615
        '
        'lblY2
        '
        Me.lblY2.Location = New System.Drawing.Point(15, 276)
        Me.lblY2.Name = "lblY2"
        Me.lblY2.Size = New System.Drawing.Size(50, 16)
        Me.lblY2.TabIndex = 614
        Me.lblY2.Text = "Y2:"
        '
        'X2
        '
        Me.X2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.X2.Location = New System.Drawing.Point(178, 248)
        Me.X2.Name = "X2"
        Me.X2.RootElement.UseDefaultDisabledPaint = True
        Me.X2.Size = New System.Drawing.Size(232, 20)
        Me.X2.TabIndex = 613
        '
        'lblX2
        '
        Me.lblX2.Location = New System.Drawing.Point(15, 250)
        Me.lblX2.Name = "lblX2"
        Me.lblX2.Size = New System.Drawing.Size(50, 16)
        Me.lblX2.TabIndex = 612
        Me.lblX2.Text = "X2:"
        '
        'Y1
        '
        Me.Y1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Y1.Location = New System.Drawing.Point(178, 222)
        Me.Y1.Name = "Y1"
        Me.Y1.RootElement.UseDefaultDisabledPaint = True
        Me.Y1.Size = New System.Drawing.Size(232, 20)
        Me.Y1.TabIndex = 611
        '
        'lblY1
        '
        Me.lblY1.Location = New System.Drawing.Point(15, 224)
        Me.lblY1.Name = "lblY1"
        Me.lblY1.Size = New System.Drawing.Size(50, 16)
        Me.lblY1.TabIndex = 610
        Me.lblY1.Text = "Y1:"
        '
        'X1
        '
        Me.X1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.X1.Location = New System.Drawing.Point(178, 196)
        Me.X1.Name = "X1"
        Me.X1.RootElement.UseDefaultDisabledPaint = True
        Me.X1.Size = New System.Drawing.Size(232, 20)
        Me.X1.TabIndex = 609
        '
        'lblX1
        '
        Me.lblX1.Location = New System.Drawing.Point(15, 198)
        Me.lblX1.Name = "lblX1"
        Me.lblX1.Size = New System.Drawing.Size(50, 16)
        Me.lblX1.TabIndex = 608
        Me.lblX1.Text = "X1:"
        '
        'bNew
        '
        Me.bNew.Location = New System.Drawing.Point(12, 337)
        Me.bNew.Name = "bNew"
        Me.bNew.Size = New System.Drawing.Size(69, 24)
        Me.bNew.TabIndex = 607
        Me.bNew.Text = "New"
        '
        'lblAlignment
        '
        Me.lblAlignment.Location = New System.Drawing.Point(15, 118)
        Me.lblAlignment.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.lblAlignment.Name = "lblAlignment"
        Me.lblAlignment.Size = New System.Drawing.Size(60, 18)
        Me.lblAlignment.TabIndex = 605
        Me.lblAlignment.Text = "Alignment:"
        '
        'AlignmentList
        '
        Me.AlignmentList.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.AlignmentList.AutoCompleteDisplayMember = Nothing
        Me.AlignmentList.AutoCompleteValueMember = Nothing
        Me.AlignmentList.DropDownSizingMode = CType((Telerik.WinControls.UI.SizingMode.UpDownAndRightBottom Or Telerik.WinControls.UI.SizingMode.RightBottom), Telerik.WinControls.UI.SizingMode)
        Me.AlignmentList.Location = New System.Drawing.Point(178, 118)
        Me.AlignmentList.Name = "AlignmentList"
        Me.AlignmentList.RootElement.UseDefaultDisabledPaint = True
        Me.AlignmentList.Size = New System.Drawing.Size(232, 20)
        Me.AlignmentList.TabIndex = 604
        '
        'lblPointSearchMethod
        '
        Me.lblPointSearchMethod.Location = New System.Drawing.Point(15, 92)
        Me.lblPointSearchMethod.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.lblPointSearchMethod.Name = "lblPointSearchMethod"
        Me.lblPointSearchMethod.Size = New System.Drawing.Size(114, 18)
        Me.lblPointSearchMethod.TabIndex = 603
        Me.lblPointSearchMethod.Text = "Point Search Method:"
        '
        'PointSearchMethodList
        '
        Me.PointSearchMethodList.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PointSearchMethodList.AutoCompleteDisplayMember = Nothing
        Me.PointSearchMethodList.AutoCompleteValueMember = Nothing
        Me.PointSearchMethodList.DropDownSizingMode = CType((Telerik.WinControls.UI.SizingMode.UpDownAndRightBottom Or Telerik.WinControls.UI.SizingMode.RightBottom), Telerik.WinControls.UI.SizingMode)
        Me.PointSearchMethodList.Location = New System.Drawing.Point(178, 92)
        Me.PointSearchMethodList.Name = "PointSearchMethodList"
        Me.PointSearchMethodList.RootElement.UseDefaultDisabledPaint = True
        Me.PointSearchMethodList.Size = New System.Drawing.Size(232, 20)
        Me.PointSearchMethodList.TabIndex = 602
        '
        'lblSection
        '
        Me.lblSection.Location = New System.Drawing.Point(15, 64)
        Me.lblSection.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.lblSection.Name = "lblSection"
        Me.lblSection.Size = New System.Drawing.Size(45, 18)
        Me.lblSection.TabIndex = 595
        Me.lblSection.Text = "Section:"
        '
        'SectionList
        '
        Me.SectionList.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SectionList.AutoCompleteDisplayMember = Nothing
        Me.SectionList.AutoCompleteValueMember = Nothing
        Me.SectionList.DropDownSizingMode = CType((Telerik.WinControls.UI.SizingMode.UpDownAndRightBottom Or Telerik.WinControls.UI.SizingMode.RightBottom), Telerik.WinControls.UI.SizingMode)
        Me.SectionList.Location = New System.Drawing.Point(178, 64)
        Me.SectionList.Name = "SectionList"
        Me.SectionList.RootElement.UseDefaultDisabledPaint = True
        Me.SectionList.Size = New System.Drawing.Size(232, 20)
        Me.SectionList.TabIndex = 594
        '
        'lblSearchDistance
        '
        Me.lblSearchDistance.Location = New System.Drawing.Point(15, 302)
        Me.lblSearchDistance.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.lblSearchDistance.Name = "lblSearchDistance"
        Me.lblSearchDistance.Size = New System.Drawing.Size(107, 18)
        Me.lblSearchDistance.TabIndex = 593
        Me.lblSearchDistance.Text = "Search Distance [m]:"
        '
        'DBList
        '
        Me.DBList.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DBList.AutoCompleteDisplayMember = Nothing
        Me.DBList.AutoCompleteValueMember = Nothing
        Me.DBList.DropDownSizingMode = CType((Telerik.WinControls.UI.SizingMode.UpDownAndRightBottom Or Telerik.WinControls.UI.SizingMode.RightBottom), Telerik.WinControls.UI.SizingMode)
        Me.DBList.Location = New System.Drawing.Point(178, 12)
        Me.DBList.Name = "DBList"
        Me.DBList.RootElement.UseDefaultDisabledPaint = True
        Me.DBList.Size = New System.Drawing.Size(232, 20)
        Me.DBList.TabIndex = 592
        '
        'lblDB
        '
        Me.lblDB.Location = New System.Drawing.Point(15, 12)
        Me.lblDB.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.lblDB.Name = "lblDB"
        Me.lblDB.Size = New System.Drawing.Size(55, 18)
        Me.lblDB.TabIndex = 591
        Me.lblDB.Text = "Database:"
        '
        'SearchDistanceList
        '
        Me.SearchDistanceList.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SearchDistanceList.AutoCompleteDisplayMember = Nothing
        Me.SearchDistanceList.AutoCompleteValueMember = Nothing
        Me.SearchDistanceList.DropDownSizingMode = CType((Telerik.WinControls.UI.SizingMode.UpDownAndRightBottom Or Telerik.WinControls.UI.SizingMode.RightBottom), Telerik.WinControls.UI.SizingMode)
        Me.SearchDistanceList.Location = New System.Drawing.Point(178, 302)
        Me.SearchDistanceList.Name = "SearchDistanceList"
        Me.SearchDistanceList.RootElement.UseDefaultDisabledPaint = True
        Me.SearchDistanceList.Size = New System.Drawing.Size(232, 20)
        Me.SearchDistanceList.TabIndex = 590
        '
        'lblProject
        '
        Me.lblProject.Location = New System.Drawing.Point(15, 38)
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
        Me.ProjectList.DropDownSizingMode = CType((Telerik.WinControls.UI.SizingMode.UpDownAndRightBottom Or Telerik.WinControls.UI.SizingMode.RightBottom), Telerik.WinControls.UI.SizingMode)
        Me.ProjectList.Location = New System.Drawing.Point(178, 38)
        Me.ProjectList.Name = "ProjectList"
        Me.ProjectList.RootElement.UseDefaultDisabledPaint = True
        Me.ProjectList.Size = New System.Drawing.Size(232, 20)
        Me.ProjectList.TabIndex = 586
        '
        'bSearch
        '
        Me.bSearch.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bSearch.Location = New System.Drawing.Point(266, 337)
        Me.bSearch.Name = "bSearch"
        Me.bSearch.Size = New System.Drawing.Size(69, 24)
        Me.bSearch.TabIndex = 585
        Me.bSearch.Text = "Search"
        '
        'bExit
        '
        Me.bExit.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bExit.Location = New System.Drawing.Point(341, 337)
        Me.bExit.Name = "bExit"
        Me.bExit.Size = New System.Drawing.Size(69, 24)
        Me.bExit.TabIndex = 584
        Me.bExit.Text = "Exit"
        '
        'FormMBuilderSection
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(422, 379)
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
        Me.Controls.Add(Me.lblAlignment)
        Me.Controls.Add(Me.AlignmentList)
        Me.Controls.Add(Me.lblPointSearchMethod)
        Me.Controls.Add(Me.PointSearchMethodList)
        Me.Controls.Add(Me.lblSection)
        Me.Controls.Add(Me.SectionList)
        Me.Controls.Add(Me.lblSearchDistance)
        Me.Controls.Add(Me.DBList)
        Me.Controls.Add(Me.lblDB)
        Me.Controls.Add(Me.SearchDistanceList)
        Me.Controls.Add(Me.lblProject)
        Me.Controls.Add(Me.ProjectList)
        Me.Controls.Add(Me.bSearch)
        Me.Controls.Add(Me.bExit)
        Me.Name = "FormMBuilderAddSection"
        Me.RootElement.ApplyShapeToControl = True
        Me.Text = "FormMBuilderSection"
        CType(Me.Station2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Station1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bDisplay, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bDelete, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Y2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.X2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Y1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.X1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bNew, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblAlignment, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.AlignmentList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblPointSearchMethod, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PointSearchMethodList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblSection, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SectionList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblSearchDistance, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DBList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblDB, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SearchDistanceList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblProject, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ProjectList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bSearch, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bExit, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents Station2 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents lblStation2 As Label
    Friend WithEvents Station1 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents lblStation1 As Label
    Friend WithEvents bDisplay As Telerik.WinControls.UI.RadButton
    Friend WithEvents bDelete As Telerik.WinControls.UI.RadButton
    Friend WithEvents Y2 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents lblY2 As Label
    Friend WithEvents X2 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents lblX2 As Label
    Friend WithEvents Y1 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents lblY1 As Label
    Friend WithEvents X1 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents lblX1 As Label
    Friend WithEvents bNew As Telerik.WinControls.UI.RadButton
    Friend WithEvents lblAlignment As Telerik.WinControls.UI.RadLabel
    Friend WithEvents AlignmentList As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents lblPointSearchMethod As Telerik.WinControls.UI.RadLabel
    Friend WithEvents PointSearchMethodList As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents lblSection As Telerik.WinControls.UI.RadLabel
    Friend WithEvents SectionList As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents lblSearchDistance As Telerik.WinControls.UI.RadLabel
    Friend WithEvents DBList As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents lblDB As Telerik.WinControls.UI.RadLabel
    Friend WithEvents SearchDistanceList As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents lblProject As Telerik.WinControls.UI.RadLabel
    Friend WithEvents ProjectList As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents bSearch As Telerik.WinControls.UI.RadButton
    Friend WithEvents bExit As Telerik.WinControls.UI.RadButton
End Class
