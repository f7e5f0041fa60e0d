<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormMBuilderSurfacePoint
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
        Me.lblPointType = New Telerik.WinControls.UI.RadLabel()
        Me.PointTypeList = New Telerik.WinControls.UI.RadDropDownList()
        Me.lblSurface = New Telerik.WinControls.UI.RadLabel()
        Me.SurfaceList = New Telerik.WinControls.UI.RadDropDownList()
        Me.DBList = New Telerik.WinControls.UI.RadDropDownList()
        Me.lblDB = New Telerik.WinControls.UI.RadLabel()
        Me.lblProject = New Telerik.WinControls.UI.RadLabel()
        Me.ProjectList = New Telerik.WinControls.UI.RadDropDownList()
        Me.bAdd = New Telerik.WinControls.UI.RadButton()
        Me.bExit = New Telerik.WinControls.UI.RadButton()
        Me.bRemove = New Telerik.WinControls.UI.RadButton()
        Me.lblSection = New Telerik.WinControls.UI.RadLabel()
        Me.SectionList = New Telerik.WinControls.UI.RadDropDownList()
        Me.bStop = New Telerik.WinControls.UI.RadButton()
        CType(Me.lblPointType, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PointTypeList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblSurface, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SurfaceList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DBList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblDB, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblProject, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ProjectList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bAdd, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bExit, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bRemove, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblSection, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SectionList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bStop, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblPointType
        '
        Me.lblPointType.Location = New System.Drawing.Point(15, 122)
        Me.lblPointType.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.lblPointType.Name = "lblPointType"
        Me.lblPointType.Size = New System.Drawing.Size(62, 18)
        Me.lblPointType.TabIndex = 633
        Me.lblPointType.Text = "Point Type:"
        '
        'PointTypeList
        '
        Me.PointTypeList.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PointTypeList.AutoCompleteDisplayMember = Nothing
        Me.PointTypeList.AutoCompleteValueMember = Nothing
        Me.PointTypeList.DropDownSizingMode = CType((Telerik.WinControls.UI.SizingMode.UpDown Or Telerik.WinControls.UI.SizingMode.RightBottom), Telerik.WinControls.UI.SizingMode)
        Me.PointTypeList.Location = New System.Drawing.Point(112, 122)
        Me.PointTypeList.Name = "PointTypeList"
        Me.PointTypeList.RootElement.UseDefaultDisabledPaint = True
        Me.PointTypeList.Size = New System.Drawing.Size(173, 20)
        Me.PointTypeList.TabIndex = 632
        '
        'lblSurface
        '
        Me.lblSurface.Location = New System.Drawing.Point(15, 94)
        Me.lblSurface.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.lblSurface.Name = "lblSurface"
        Me.lblSurface.Size = New System.Drawing.Size(45, 18)
        Me.lblSurface.TabIndex = 631
        Me.lblSurface.Text = "Surface:"
        '
        'SurfaceList
        '
        Me.SurfaceList.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SurfaceList.AutoCompleteDisplayMember = Nothing
        Me.SurfaceList.AutoCompleteValueMember = Nothing
        Me.SurfaceList.DropDownSizingMode = CType((Telerik.WinControls.UI.SizingMode.UpDown Or Telerik.WinControls.UI.SizingMode.RightBottom), Telerik.WinControls.UI.SizingMode)
        Me.SurfaceList.Location = New System.Drawing.Point(112, 94)
        Me.SurfaceList.Name = "SurfaceList"
        Me.SurfaceList.RootElement.UseDefaultDisabledPaint = True
        Me.SurfaceList.Size = New System.Drawing.Size(173, 20)
        Me.SurfaceList.TabIndex = 630
        '
        'DBList
        '
        Me.DBList.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DBList.AutoCompleteDisplayMember = Nothing
        Me.DBList.AutoCompleteValueMember = Nothing
        Me.DBList.DropDownSizingMode = CType((Telerik.WinControls.UI.SizingMode.UpDown Or Telerik.WinControls.UI.SizingMode.RightBottom), Telerik.WinControls.UI.SizingMode)
        Me.DBList.Location = New System.Drawing.Point(112, 16)
        Me.DBList.Name = "DBList"
        Me.DBList.RootElement.UseDefaultDisabledPaint = True
        Me.DBList.Size = New System.Drawing.Size(173, 20)
        Me.DBList.TabIndex = 628
        '
        'lblDB
        '
        Me.lblDB.Location = New System.Drawing.Point(15, 16)
        Me.lblDB.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.lblDB.Name = "lblDB"
        Me.lblDB.Size = New System.Drawing.Size(55, 18)
        Me.lblDB.TabIndex = 627
        Me.lblDB.Text = "Database:"
        '
        'lblProject
        '
        Me.lblProject.Location = New System.Drawing.Point(15, 42)
        Me.lblProject.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.lblProject.Name = "lblProject"
        Me.lblProject.Size = New System.Drawing.Size(43, 18)
        Me.lblProject.TabIndex = 625
        Me.lblProject.Text = "Project:"
        '
        'ProjectList
        '
        Me.ProjectList.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ProjectList.AutoCompleteDisplayMember = Nothing
        Me.ProjectList.AutoCompleteValueMember = Nothing
        Me.ProjectList.DropDownSizingMode = CType((Telerik.WinControls.UI.SizingMode.UpDown Or Telerik.WinControls.UI.SizingMode.RightBottom), Telerik.WinControls.UI.SizingMode)
        Me.ProjectList.Location = New System.Drawing.Point(112, 42)
        Me.ProjectList.Name = "ProjectList"
        Me.ProjectList.RootElement.UseDefaultDisabledPaint = True
        Me.ProjectList.Size = New System.Drawing.Size(173, 20)
        Me.ProjectList.TabIndex = 624
        '
        'bAdd
        '
        Me.bAdd.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bAdd.Location = New System.Drawing.Point(112, 148)
        Me.bAdd.Name = "bAdd"
        Me.bAdd.Size = New System.Drawing.Size(173, 24)
        Me.bAdd.TabIndex = 623
        Me.bAdd.Text = "Add"
        '
        'bExit
        '
        Me.bExit.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bExit.Location = New System.Drawing.Point(112, 241)
        Me.bExit.Name = "bExit"
        Me.bExit.Size = New System.Drawing.Size(173, 24)
        Me.bExit.TabIndex = 622
        Me.bExit.Text = "Exit"
        '
        'bRemove
        '
        Me.bRemove.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bRemove.Location = New System.Drawing.Point(112, 178)
        Me.bRemove.Name = "bRemove"
        Me.bRemove.Size = New System.Drawing.Size(173, 24)
        Me.bRemove.TabIndex = 651
        Me.bRemove.Text = "Remove"
        '
        'lblSection
        '
        Me.lblSection.Location = New System.Drawing.Point(15, 68)
        Me.lblSection.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.lblSection.Name = "lblSection"
        Me.lblSection.Size = New System.Drawing.Size(45, 18)
        Me.lblSection.TabIndex = 653
        Me.lblSection.Text = "Section:"
        '
        'SectionList
        '
        Me.SectionList.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SectionList.AutoCompleteDisplayMember = Nothing
        Me.SectionList.AutoCompleteValueMember = Nothing
        Me.SectionList.DropDownSizingMode = CType((Telerik.WinControls.UI.SizingMode.UpDown Or Telerik.WinControls.UI.SizingMode.RightBottom), Telerik.WinControls.UI.SizingMode)
        Me.SectionList.Location = New System.Drawing.Point(112, 68)
        Me.SectionList.Name = "SectionList"
        Me.SectionList.RootElement.UseDefaultDisabledPaint = True
        Me.SectionList.Size = New System.Drawing.Size(173, 20)
        Me.SectionList.TabIndex = 652
        '
        'bStop
        '
        Me.bStop.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bStop.Location = New System.Drawing.Point(112, 208)
        Me.bStop.Name = "bStop"
        Me.bStop.Size = New System.Drawing.Size(173, 24)
        Me.bStop.TabIndex = 654
        Me.bStop.Text = "Stop"
        '
        'FormMBuilderSurfacePoint
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(297, 279)
        Me.Controls.Add(Me.bStop)
        Me.Controls.Add(Me.lblSection)
        Me.Controls.Add(Me.SectionList)
        Me.Controls.Add(Me.bRemove)
        Me.Controls.Add(Me.lblPointType)
        Me.Controls.Add(Me.PointTypeList)
        Me.Controls.Add(Me.lblSurface)
        Me.Controls.Add(Me.SurfaceList)
        Me.Controls.Add(Me.DBList)
        Me.Controls.Add(Me.lblDB)
        Me.Controls.Add(Me.lblProject)
        Me.Controls.Add(Me.ProjectList)
        Me.Controls.Add(Me.bAdd)
        Me.Controls.Add(Me.bExit)
        Me.Name = "FormMBuilderSurfacePoint"
        Me.RootElement.ApplyShapeToControl = True
        Me.Text = "FormMBuilderSurfacePoint"
        CType(Me.lblPointType, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PointTypeList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblSurface, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SurfaceList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DBList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblDB, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblProject, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ProjectList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bAdd, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bExit, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bRemove, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblSection, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SectionList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bStop, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents lblPointType As Telerik.WinControls.UI.RadLabel
    Friend WithEvents PointTypeList As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents lblSurface As Telerik.WinControls.UI.RadLabel
    Friend WithEvents SurfaceList As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents DBList As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents lblDB As Telerik.WinControls.UI.RadLabel
    Friend WithEvents lblProject As Telerik.WinControls.UI.RadLabel
    Friend WithEvents ProjectList As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents bAdd As Telerik.WinControls.UI.RadButton
    Friend WithEvents bExit As Telerik.WinControls.UI.RadButton
    Friend WithEvents bRemove As Telerik.WinControls.UI.RadButton
    Friend WithEvents lblSection As Telerik.WinControls.UI.RadLabel
    Friend WithEvents SectionList As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents bStop As Telerik.WinControls.UI.RadButton
End Class
