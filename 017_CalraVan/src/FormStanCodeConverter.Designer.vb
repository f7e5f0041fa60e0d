<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormStanCodeConverter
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
        Me.RadPageView = New Telerik.WinControls.UI.RadPageView()
        Me.ConvertPage = New Telerik.WinControls.UI.RadPageViewPage()
        Me.bUpdateDBStatus = New Telerik.WinControls.UI.RadButton()
        Me.bUpdateAllProjects = New Telerik.WinControls.UI.RadButton()
        Me.bUpdateProject = New Telerik.WinControls.UI.RadButton()
        Me.bUpdateGroups = New Telerik.WinControls.UI.RadButton()
        Me.ProjectList = New Telerik.WinControls.UI.RadDropDownList()
        Me.Msg = New Telerik.WinControls.UI.RadTextBox()
        Me.bUpdateCodes = New Telerik.WinControls.UI.RadButton()
        Me.bExit = New Telerik.WinControls.UI.RadButton()
        Me.lblProject = New System.Windows.Forms.Label()
        Me.lblDB = New System.Windows.Forms.Label()
        Me.DBList = New Telerik.WinControls.UI.RadDropDownList()
        Me.LogPage = New Telerik.WinControls.UI.RadPageViewPage()
        Me.WebBrowser = New System.Windows.Forms.WebBrowser()
        CType(Me.RadPageView, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.RadPageView.SuspendLayout()
        Me.ConvertPage.SuspendLayout()
        CType(Me.bUpdateDBStatus, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bUpdateAllProjects, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bUpdateProject, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bUpdateGroups, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ProjectList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Msg, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bUpdateCodes, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bExit, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DBList, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.LogPage.SuspendLayout()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'RadPageView
        '
        Me.RadPageView.Controls.Add(Me.ConvertPage)
        Me.RadPageView.Controls.Add(Me.LogPage)
        Me.RadPageView.Dock = System.Windows.Forms.DockStyle.Fill
        Me.RadPageView.Location = New System.Drawing.Point(0, 0)
        Me.RadPageView.Name = "RadPageView"
        Me.RadPageView.SelectedPage = Me.ConvertPage
        Me.RadPageView.Size = New System.Drawing.Size(633, 422)
        Me.RadPageView.TabIndex = 623
        CType(Me.RadPageView.GetChildAt(0), Telerik.WinControls.UI.RadPageViewStripElement).StripButtons = CType(-1, Telerik.WinControls.UI.StripViewButtons)
        CType(Me.RadPageView.GetChildAt(0), Telerik.WinControls.UI.RadPageViewStripElement).StripAlignment = CType(2, Telerik.WinControls.UI.StripViewAlignment)
        CType(CType(Me.RadPageView.GetChildAt(0), Telerik.WinControls.UI.RadPageViewStripElement), Telerik.WinControls.UI.RadPageViewElement).ShowItemCloseButton = False
        '
        'ConvertPage
        '
        Me.ConvertPage.Controls.Add(Me.bUpdateDBStatus)
        Me.ConvertPage.Controls.Add(Me.bUpdateAllProjects)
        Me.ConvertPage.Controls.Add(Me.bUpdateProject)
        Me.ConvertPage.Controls.Add(Me.bUpdateGroups)
        Me.ConvertPage.Controls.Add(Me.ProjectList)
        Me.ConvertPage.Controls.Add(Me.Msg)
        Me.ConvertPage.Controls.Add(Me.bUpdateCodes)
        Me.ConvertPage.Controls.Add(Me.bExit)
        Me.ConvertPage.Controls.Add(Me.lblProject)
        Me.ConvertPage.Controls.Add(Me.lblDB)
        Me.ConvertPage.Controls.Add(Me.DBList)
        Me.ConvertPage.ItemSize = New System.Drawing.SizeF(55.0!, 28.0!)
        Me.ConvertPage.Location = New System.Drawing.Point(10, 10)
        Me.ConvertPage.Name = "ConvertPage"
        Me.ConvertPage.Size = New System.Drawing.Size(612, 374)
        Me.ConvertPage.Text = "Convert"
        '
        'bUpdateDBStatus
        '
        Me.bUpdateDBStatus.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bUpdateDBStatus.Location = New System.Drawing.Point(429, 131)
        Me.bUpdateDBStatus.Name = "bUpdateDBStatus"
        Me.bUpdateDBStatus.Size = New System.Drawing.Size(169, 24)
        Me.bUpdateDBStatus.TabIndex = 633
        Me.bUpdateDBStatus.Text = " 4. Update DB Status"
        Me.bUpdateDBStatus.TextAlignment = System.Drawing.ContentAlignment.MiddleLeft
        '
        'bUpdateAllProjects
        '
        Me.bUpdateAllProjects.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bUpdateAllProjects.Location = New System.Drawing.Point(429, 101)
        Me.bUpdateAllProjects.Name = "bUpdateAllProjects"
        Me.bUpdateAllProjects.Size = New System.Drawing.Size(169, 24)
        Me.bUpdateAllProjects.TabIndex = 632
        Me.bUpdateAllProjects.Text = " 3. Update All Projects"
        Me.bUpdateAllProjects.TextAlignment = System.Drawing.ContentAlignment.MiddleLeft
        '
        'bUpdateProject
        '
        Me.bUpdateProject.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bUpdateProject.Location = New System.Drawing.Point(429, 196)
        Me.bUpdateProject.Name = "bUpdateProject"
        Me.bUpdateProject.Size = New System.Drawing.Size(169, 24)
        Me.bUpdateProject.TabIndex = 631
        Me.bUpdateProject.Text = "Update Project"
        '
        'bUpdateGroups
        '
        Me.bUpdateGroups.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bUpdateGroups.Location = New System.Drawing.Point(429, 71)
        Me.bUpdateGroups.Name = "bUpdateGroups"
        Me.bUpdateGroups.Size = New System.Drawing.Size(169, 24)
        Me.bUpdateGroups.TabIndex = 630
        Me.bUpdateGroups.Text = " 2. Update Groups"
        Me.bUpdateGroups.TextAlignment = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ProjectList
        '
        Me.ProjectList.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ProjectList.AutoCompleteDisplayMember = Nothing
        Me.ProjectList.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.ProjectList.AutoCompleteValueMember = Nothing
        Me.ProjectList.DropDownAnimationEnabled = True
        Me.ProjectList.DropDownSizingMode = Telerik.WinControls.UI.SizingMode.UpDownAndRightBottom
        Me.ProjectList.Location = New System.Drawing.Point(174, 170)
        Me.ProjectList.Name = "ProjectList"
        Me.ProjectList.RootElement.UseDefaultDisabledPaint = True
        Me.ProjectList.Size = New System.Drawing.Size(424, 20)
        Me.ProjectList.TabIndex = 629
        '
        'Msg
        '
        Me.Msg.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Msg.Location = New System.Drawing.Point(174, 341)
        Me.Msg.Name = "Msg"
        Me.Msg.RootElement.UseDefaultDisabledPaint = True
        Me.Msg.Size = New System.Drawing.Size(424, 20)
        Me.Msg.TabIndex = 627
        '
        'bUpdateCodes
        '
        Me.bUpdateCodes.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bUpdateCodes.Location = New System.Drawing.Point(429, 41)
        Me.bUpdateCodes.Name = "bUpdateCodes"
        Me.bUpdateCodes.Size = New System.Drawing.Size(169, 24)
        Me.bUpdateCodes.TabIndex = 626
        Me.bUpdateCodes.Text = " 1. Update Codes"
        Me.bUpdateCodes.TextAlignment = System.Drawing.ContentAlignment.MiddleLeft
        '
        'bExit
        '
        Me.bExit.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bExit.Location = New System.Drawing.Point(429, 311)
        Me.bExit.Name = "bExit"
        Me.bExit.Size = New System.Drawing.Size(169, 24)
        Me.bExit.TabIndex = 625
        Me.bExit.Text = "Exit"
        '
        'lblProject
        '
        Me.lblProject.Location = New System.Drawing.Point(9, 171)
        Me.lblProject.Name = "lblProject"
        Me.lblProject.Size = New System.Drawing.Size(160, 16)
        Me.lblProject.TabIndex = 624
        Me.lblProject.Text = "Projects:"
        '
        'lblDB
        '
        Me.lblDB.Location = New System.Drawing.Point(8, 16)
        Me.lblDB.Name = "lblDB"
        Me.lblDB.Size = New System.Drawing.Size(160, 16)
        Me.lblDB.TabIndex = 623
        Me.lblDB.Text = "Database:"
        '
        'DBList
        '
        Me.DBList.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DBList.AutoCompleteDisplayMember = Nothing
        Me.DBList.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.DBList.AutoCompleteValueMember = Nothing
        Me.DBList.DropDownAnimationEnabled = True
        Me.DBList.DropDownSizingMode = Telerik.WinControls.UI.SizingMode.UpDownAndRightBottom
        Me.DBList.Location = New System.Drawing.Point(174, 15)
        Me.DBList.Name = "DBList"
        Me.DBList.RootElement.UseDefaultDisabledPaint = True
        Me.DBList.Size = New System.Drawing.Size(424, 20)
        Me.DBList.TabIndex = 622
        '
        'LogPage
        '
        Me.LogPage.Controls.Add(Me.WebBrowser)
        Me.LogPage.ItemSize = New System.Drawing.SizeF(35.0!, 28.0!)
        Me.LogPage.Location = New System.Drawing.Point(5, 29)
        Me.LogPage.Name = "LogPage"
        Me.LogPage.Size = New System.Drawing.Size(623, 327)
        Me.LogPage.Text = "Log"
        '
        'WebBrowser
        '
        Me.WebBrowser.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WebBrowser.Location = New System.Drawing.Point(0, 0)
        Me.WebBrowser.MinimumSize = New System.Drawing.Size(20, 20)
        Me.WebBrowser.Name = "WebBrowser"
        Me.WebBrowser.Size = New System.Drawing.Size(623, 327)
        Me.WebBrowser.TabIndex = 2
        '
        'FormStanCodeConverter
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(633, 422)
        Me.Controls.Add(Me.RadPageView)
        Me.Name = "FormStanCodeConverter"
        Me.RootElement.ApplyShapeToControl = True
        Me.Text = "FormStanCodeConverter"
        CType(Me.RadPageView, System.ComponentModel.ISupportInitialize).EndInit()
        Me.RadPageView.ResumeLayout(False)
        Me.ConvertPage.ResumeLayout(False)
        Me.ConvertPage.PerformLayout()
        CType(Me.bUpdateDBStatus, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bUpdateAllProjects, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bUpdateProject, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bUpdateGroups, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ProjectList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Msg, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bUpdateCodes, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bExit, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DBList, System.ComponentModel.ISupportInitialize).EndInit()
        Me.LogPage.ResumeLayout(False)
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents RadPageView As Telerik.WinControls.UI.RadPageView
    Friend WithEvents ConvertPage As Telerik.WinControls.UI.RadPageViewPage
    Friend WithEvents LogPage As Telerik.WinControls.UI.RadPageViewPage
    Friend WithEvents bUpdateProject As Telerik.WinControls.UI.RadButton
    Friend WithEvents bUpdateGroups As Telerik.WinControls.UI.RadButton
    Friend WithEvents ProjectList As Telerik.WinControls.UI.RadDropDownList
    Public WithEvents Msg As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents bUpdateCodes As Telerik.WinControls.UI.RadButton
    Friend WithEvents bExit As Telerik.WinControls.UI.RadButton
    Friend WithEvents lblProject As Windows.Forms.Label
    Friend WithEvents lblDB As Windows.Forms.Label
    Friend WithEvents DBList As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents WebBrowser As Windows.Forms.WebBrowser
    Friend WithEvents bUpdateAllProjects As Telerik.WinControls.UI.RadButton
    Friend WithEvents bUpdateDBStatus As Telerik.WinControls.UI.RadButton
End Class
