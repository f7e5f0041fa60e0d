<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormAddMeasurements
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
        Me.lblImportFile = New Telerik.WinControls.UI.RadLabel()
        Me.bGetFile = New Telerik.WinControls.UI.RadButton()
        Me.ImportFile = New Telerik.WinControls.UI.RadTextBox()
        Me.DBList = New Telerik.WinControls.UI.RadDropDownList()
        Me.lblDB = New Telerik.WinControls.UI.RadLabel()
        Me.lblProject = New Telerik.WinControls.UI.RadLabel()
        Me.ProjectList = New Telerik.WinControls.UI.RadDropDownList()
        Me.lblPoint = New Telerik.WinControls.UI.RadLabel()
        Me.PointList = New Telerik.WinControls.UI.RadDropDownList()
        Me.bRefresh = New Telerik.WinControls.UI.RadButton()
        Me.bImport = New Telerik.WinControls.UI.RadButton()
        Me.bExit = New Telerik.WinControls.UI.RadButton()
        Me.bImportMeasurements = New Telerik.WinControls.UI.RadButton()
        Me.OpenFileDialog = New System.Windows.Forms.OpenFileDialog()
        CType(Me.lblImportFile, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bGetFile, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ImportFile, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DBList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblDB, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblProject, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ProjectList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblPoint, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PointList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bRefresh, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bImport, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bExit, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bImportMeasurements, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblImportFile
        '
        Me.lblImportFile.Location = New System.Drawing.Point(12, 13)
        Me.lblImportFile.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.lblImportFile.Name = "lblImportFile"
        Me.lblImportFile.Size = New System.Drawing.Size(63, 18)
        Me.lblImportFile.TabIndex = 677
        Me.lblImportFile.Text = "Import File:"
        '
        'bGetFile
        '
        Me.bGetFile.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bGetFile.Location = New System.Drawing.Point(500, 13)
        Me.bGetFile.Name = "bGetFile"
        Me.bGetFile.Size = New System.Drawing.Size(20, 20)
        Me.bGetFile.TabIndex = 676
        Me.bGetFile.Text = ". ."
        '
        'ImportFile
        '
        Me.ImportFile.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ImportFile.Location = New System.Drawing.Point(141, 12)
        Me.ImportFile.Name = "ImportFile"
        '
        '
        '
        Me.ImportFile.RootElement.UseDefaultDisabledPaint = True
        Me.ImportFile.Size = New System.Drawing.Size(353, 20)
        Me.ImportFile.TabIndex = 675
        '
        'DBList
        '
        Me.DBList.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DBList.AutoCompleteDisplayMember = Nothing
        Me.DBList.AutoCompleteValueMember = Nothing
        Me.DBList.DropDownHeight = 200
        Me.DBList.DropDownSizingMode = Telerik.WinControls.UI.SizingMode.UpDownAndRightBottom
        Me.DBList.Location = New System.Drawing.Point(141, 38)
        Me.DBList.Name = "DBList"
        '
        '
        '
        Me.DBList.RootElement.UseDefaultDisabledPaint = True
        Me.DBList.Size = New System.Drawing.Size(379, 20)
        Me.DBList.TabIndex = 672
        '
        'lblDB
        '
        Me.lblDB.Location = New System.Drawing.Point(12, 38)
        Me.lblDB.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.lblDB.Name = "lblDB"
        Me.lblDB.Size = New System.Drawing.Size(55, 18)
        Me.lblDB.TabIndex = 671
        Me.lblDB.Text = "Database:"
        '
        'lblProject
        '
        Me.lblProject.Location = New System.Drawing.Point(12, 64)
        Me.lblProject.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.lblProject.Name = "lblProject"
        Me.lblProject.Size = New System.Drawing.Size(43, 18)
        Me.lblProject.TabIndex = 670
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
        Me.ProjectList.Location = New System.Drawing.Point(141, 64)
        Me.ProjectList.Name = "ProjectList"
        '
        '
        '
        Me.ProjectList.RootElement.UseDefaultDisabledPaint = True
        Me.ProjectList.Size = New System.Drawing.Size(379, 20)
        Me.ProjectList.TabIndex = 669
        '
        'lblPoint
        '
        Me.lblPoint.Location = New System.Drawing.Point(13, 90)
        Me.lblPoint.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.lblPoint.Name = "lblPoint"
        Me.lblPoint.Size = New System.Drawing.Size(35, 18)
        Me.lblPoint.TabIndex = 679
        Me.lblPoint.Text = "Point:"
        '
        'PointList
        '
        Me.PointList.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PointList.AutoCompleteDisplayMember = Nothing
        Me.PointList.AutoCompleteValueMember = Nothing
        Me.PointList.DropDownSizingMode = Telerik.WinControls.UI.SizingMode.UpDownAndRightBottom
        Me.PointList.Location = New System.Drawing.Point(141, 90)
        Me.PointList.Name = "PointList"
        '
        '
        '
        Me.PointList.RootElement.UseDefaultDisabledPaint = True
        Me.PointList.Size = New System.Drawing.Size(379, 20)
        Me.PointList.TabIndex = 678
        '
        'bRefresh
        '
        Me.bRefresh.Location = New System.Drawing.Point(141, 116)
        Me.bRefresh.Name = "bRefresh"
        Me.bRefresh.Size = New System.Drawing.Size(98, 24)
        Me.bRefresh.TabIndex = 698
        Me.bRefresh.Text = "Refresh"
        '
        'bImport
        '
        Me.bImport.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bImport.Location = New System.Drawing.Point(392, 146)
        Me.bImport.Name = "bImport"
        Me.bImport.Size = New System.Drawing.Size(129, 24)
        Me.bImport.TabIndex = 697
        Me.bImport.Text = "Import Data"
        '
        'bExit
        '
        Me.bExit.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bExit.Location = New System.Drawing.Point(392, 176)
        Me.bExit.Name = "bExit"
        Me.bExit.Size = New System.Drawing.Size(129, 24)
        Me.bExit.TabIndex = 696
        Me.bExit.Text = "Exit"
        '
        'bImportMeasurements
        '
        Me.bImportMeasurements.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bImportMeasurements.Location = New System.Drawing.Point(391, 116)
        Me.bImportMeasurements.Name = "bImportMeasurements"
        Me.bImportMeasurements.Size = New System.Drawing.Size(129, 24)
        Me.bImportMeasurements.TabIndex = 699
        Me.bImportMeasurements.Text = " Import Header"
        '
        'OpenFileDialog
        '
        Me.OpenFileDialog.FileName = "OpenFileDialog"
        '
        'FormAddMeasurements
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(532, 220)
        Me.Controls.Add(Me.bImportMeasurements)
        Me.Controls.Add(Me.bRefresh)
        Me.Controls.Add(Me.bImport)
        Me.Controls.Add(Me.bExit)
        Me.Controls.Add(Me.lblPoint)
        Me.Controls.Add(Me.PointList)
        Me.Controls.Add(Me.lblImportFile)
        Me.Controls.Add(Me.bGetFile)
        Me.Controls.Add(Me.ImportFile)
        Me.Controls.Add(Me.DBList)
        Me.Controls.Add(Me.lblDB)
        Me.Controls.Add(Me.lblProject)
        Me.Controls.Add(Me.ProjectList)
        Me.Name = "FormAddMeasurements"
        Me.RootElement.ApplyShapeToControl = True
        Me.Text = "FormAddMeasurements"
        CType(Me.lblImportFile, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bGetFile, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ImportFile, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DBList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblDB, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblProject, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ProjectList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblPoint, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PointList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bRefresh, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bImport, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bExit, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bImportMeasurements, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents lblImportFile As Telerik.WinControls.UI.RadLabel
    Friend WithEvents bGetFile As Telerik.WinControls.UI.RadButton
    Friend WithEvents ImportFile As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents DBList As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents lblDB As Telerik.WinControls.UI.RadLabel
    Friend WithEvents lblProject As Telerik.WinControls.UI.RadLabel
    Friend WithEvents ProjectList As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents lblPoint As Telerik.WinControls.UI.RadLabel
    Friend WithEvents PointList As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents bRefresh As Telerik.WinControls.UI.RadButton
    Friend WithEvents bImport As Telerik.WinControls.UI.RadButton
    Friend WithEvents bExit As Telerik.WinControls.UI.RadButton
    Friend WithEvents bImportMeasurements As Telerik.WinControls.UI.RadButton
    Friend WithEvents OpenFileDialog As System.Windows.Forms.OpenFileDialog
End Class
