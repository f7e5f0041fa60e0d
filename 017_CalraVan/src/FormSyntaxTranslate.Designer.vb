<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormSyntaxTranslate
    Inherits Telerik.WinControls.UI.RadForm

    'Formularen slipper og fjerner alle resourcer. Den bruges her til at rydde op i komponentlisten.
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

    'Kræves af Windows Form-designeren
    Private components As System.ComponentModel.IContainer

    'Bemærk: Følgende procedure er påkrævet af Windows Form-designeren
    'Der kan foretages ændringer i den ved hjælp af Windows Form-designeren.  
    'Foretag ikke ændringer i den ved hjælp af kodeeditoren.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblProject = New Telerik.WinControls.UI.RadLabel()
        Me.ProjectList = New Telerik.WinControls.UI.RadDropDownList()
        Me.DBList = New Telerik.WinControls.UI.RadDropDownList()
        Me.lblDB = New Telerik.WinControls.UI.RadLabel()
        Me.lblPoint = New Telerik.WinControls.UI.RadLabel()
        Me.PointList = New Telerik.WinControls.UI.RadDropDownList()
        Me.lblFromSyntax = New Telerik.WinControls.UI.RadLabel()
        Me.FromSyntaxList = New Telerik.WinControls.UI.RadDropDownList()
        Me.lblToSyntax = New Telerik.WinControls.UI.RadLabel()
        Me.bTranslate = New Telerik.WinControls.UI.RadButton()
        Me.bExit = New Telerik.WinControls.UI.RadButton()
        Me.TranslateAll = New Telerik.WinControls.UI.RadCheckBox()
        Me.lblTranslateAll = New Telerik.WinControls.UI.RadLabel()
        Me.ToSyntaxList = New Telerik.WinControls.UI.RadDropDownList()
        CType(Me.lblProject, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ProjectList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DBList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblDB, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblPoint, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PointList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblFromSyntax, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.FromSyntaxList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblToSyntax, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bTranslate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bExit, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TranslateAll, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblTranslateAll, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ToSyntaxList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblProject
        '
        Me.lblProject.Location = New System.Drawing.Point(5, 38)
        Me.lblProject.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.lblProject.Name = "lblProject"
        Me.lblProject.Size = New System.Drawing.Size(43, 18)
        Me.lblProject.TabIndex = 499
        Me.lblProject.Text = "Project:"
        '
        'ProjectList
        '
        Me.ProjectList.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ProjectList.AutoCompleteDisplayMember = Nothing
        Me.ProjectList.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.ProjectList.AutoCompleteValueMember = Nothing
        Me.ProjectList.DropDownSizingMode = CType((Telerik.WinControls.UI.SizingMode.RightBottom Or Telerik.WinControls.UI.SizingMode.UpDown), Telerik.WinControls.UI.SizingMode)
        Me.ProjectList.Location = New System.Drawing.Point(138, 38)
        Me.ProjectList.Name = "ProjectList"
        '
        '
        '
        Me.ProjectList.RootElement.UseDefaultDisabledPaint = True
        Me.ProjectList.Size = New System.Drawing.Size(361, 20)
        Me.ProjectList.TabIndex = 498
        '
        'DBList
        '
        Me.DBList.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DBList.AutoCompleteDisplayMember = Nothing
        Me.DBList.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.DBList.AutoCompleteValueMember = Nothing
        Me.DBList.DropDownSizingMode = CType((Telerik.WinControls.UI.SizingMode.RightBottom Or Telerik.WinControls.UI.SizingMode.UpDown), Telerik.WinControls.UI.SizingMode)
        Me.DBList.Location = New System.Drawing.Point(138, 12)
        Me.DBList.Name = "DBList"
        '
        '
        '
        Me.DBList.RootElement.UseDefaultDisabledPaint = True
        Me.DBList.Size = New System.Drawing.Size(361, 20)
        Me.DBList.TabIndex = 497
        '
        'lblDB
        '
        Me.lblDB.Location = New System.Drawing.Point(5, 12)
        Me.lblDB.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.lblDB.Name = "lblDB"
        Me.lblDB.Size = New System.Drawing.Size(55, 18)
        Me.lblDB.TabIndex = 496
        Me.lblDB.Text = "Database:"
        '
        'lblPoint
        '
        Me.lblPoint.Location = New System.Drawing.Point(5, 85)
        Me.lblPoint.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.lblPoint.Name = "lblPoint"
        Me.lblPoint.Size = New System.Drawing.Size(35, 18)
        Me.lblPoint.TabIndex = 517
        Me.lblPoint.Text = "Point:"
        '
        'PointList
        '
        Me.PointList.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PointList.AutoCompleteDisplayMember = Nothing
        Me.PointList.AutoCompleteValueMember = Nothing
        Me.PointList.DropDownSizingMode = CType((Telerik.WinControls.UI.SizingMode.RightBottom Or Telerik.WinControls.UI.SizingMode.UpDown), Telerik.WinControls.UI.SizingMode)
        Me.PointList.Location = New System.Drawing.Point(138, 85)
        Me.PointList.Name = "PointList"
        '
        '
        '
        Me.PointList.RootElement.UseDefaultDisabledPaint = True
        Me.PointList.Size = New System.Drawing.Size(361, 20)
        Me.PointList.TabIndex = 516
        '
        'lblFromSyntax
        '
        Me.lblFromSyntax.Location = New System.Drawing.Point(5, 111)
        Me.lblFromSyntax.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.lblFromSyntax.Name = "lblFromSyntax"
        Me.lblFromSyntax.Size = New System.Drawing.Size(70, 18)
        Me.lblFromSyntax.TabIndex = 519
        Me.lblFromSyntax.Text = "From Syntax:"
        '
        'FromSyntaxList
        '
        Me.FromSyntaxList.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.FromSyntaxList.AutoCompleteDisplayMember = Nothing
        Me.FromSyntaxList.AutoCompleteValueMember = Nothing
        Me.FromSyntaxList.DropDownSizingMode = CType((Telerik.WinControls.UI.SizingMode.RightBottom Or Telerik.WinControls.UI.SizingMode.UpDown), Telerik.WinControls.UI.SizingMode)
        Me.FromSyntaxList.Location = New System.Drawing.Point(138, 111)
        Me.FromSyntaxList.Name = "FromSyntaxList"
        '
        '
        '
        Me.FromSyntaxList.RootElement.UseDefaultDisabledPaint = True
        Me.FromSyntaxList.Size = New System.Drawing.Size(361, 20)
        Me.FromSyntaxList.TabIndex = 518
        '
        'lblToSyntax
        '
        Me.lblToSyntax.Location = New System.Drawing.Point(5, 137)
        Me.lblToSyntax.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.lblToSyntax.Name = "lblToSyntax"
        Me.lblToSyntax.Size = New System.Drawing.Size(57, 18)
        Me.lblToSyntax.TabIndex = 521
        Me.lblToSyntax.Text = "To Syntax:"
        '
        'bTranslate
        '
        Me.bTranslate.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bTranslate.Location = New System.Drawing.Point(333, 163)
        Me.bTranslate.Name = "bTranslate"
        Me.bTranslate.Size = New System.Drawing.Size(80, 24)
        Me.bTranslate.TabIndex = 523
        Me.bTranslate.Text = "Translate"
        '
        'bExit
        '
        Me.bExit.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bExit.Location = New System.Drawing.Point(419, 163)
        Me.bExit.Name = "bExit"
        Me.bExit.Size = New System.Drawing.Size(80, 24)
        Me.bExit.TabIndex = 522
        Me.bExit.Text = "Exit"
        '
        'TranslateAll
        '
        Me.TranslateAll.Location = New System.Drawing.Point(138, 64)
        Me.TranslateAll.Name = "TranslateAll"
        Me.TranslateAll.Size = New System.Drawing.Size(15, 15)
        Me.TranslateAll.TabIndex = 524
        '
        'lblTranslateAll
        '
        Me.lblTranslateAll.Location = New System.Drawing.Point(5, 61)
        Me.lblTranslateAll.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.lblTranslateAll.Name = "lblTranslateAll"
        Me.lblTranslateAll.Size = New System.Drawing.Size(106, 18)
        Me.lblTranslateAll.TabIndex = 525
        Me.lblTranslateAll.Text = "Translate All Points?"
        '
        'ToSyntaxList
        '
        Me.ToSyntaxList.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ToSyntaxList.AutoCompleteDisplayMember = Nothing
        Me.ToSyntaxList.AutoCompleteValueMember = Nothing
        Me.ToSyntaxList.DropDownSizingMode = CType((Telerik.WinControls.UI.SizingMode.RightBottom Or Telerik.WinControls.UI.SizingMode.UpDown), Telerik.WinControls.UI.SizingMode)
        Me.ToSyntaxList.Location = New System.Drawing.Point(138, 137)
        Me.ToSyntaxList.Name = "ToSyntaxList"
        '
        '
        '
        Me.ToSyntaxList.RootElement.UseDefaultDisabledPaint = True
        Me.ToSyntaxList.Size = New System.Drawing.Size(361, 20)
        Me.ToSyntaxList.TabIndex = 520
        '
        'FormSyntaxTranslate
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(511, 202)
        Me.Controls.Add(Me.lblTranslateAll)
        Me.Controls.Add(Me.TranslateAll)
        Me.Controls.Add(Me.bTranslate)
        Me.Controls.Add(Me.bExit)
        Me.Controls.Add(Me.lblToSyntax)
        Me.Controls.Add(Me.ToSyntaxList)
        Me.Controls.Add(Me.lblFromSyntax)
        Me.Controls.Add(Me.FromSyntaxList)
        Me.Controls.Add(Me.lblPoint)
        Me.Controls.Add(Me.PointList)
        Me.Controls.Add(Me.lblProject)
        Me.Controls.Add(Me.ProjectList)
        Me.Controls.Add(Me.DBList)
        Me.Controls.Add(Me.lblDB)
        Me.Name = "FormSyntaxTranslate"
        Me.RootElement.ApplyShapeToControl = True
        Me.Text = "FormSyntaxTranslate"
        CType(Me.lblProject, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ProjectList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DBList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblDB, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblPoint, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PointList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblFromSyntax, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.FromSyntaxList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblToSyntax, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bTranslate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bExit, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TranslateAll, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblTranslateAll, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ToSyntaxList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents lblProject As Telerik.WinControls.UI.RadLabel
    Friend WithEvents ProjectList As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents DBList As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents lblDB As Telerik.WinControls.UI.RadLabel
    Friend WithEvents lblPoint As Telerik.WinControls.UI.RadLabel
    Friend WithEvents PointList As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents lblFromSyntax As Telerik.WinControls.UI.RadLabel
    Friend WithEvents FromSyntaxList As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents lblToSyntax As Telerik.WinControls.UI.RadLabel
    Friend WithEvents bTranslate As Telerik.WinControls.UI.RadButton
    Friend WithEvents bExit As Telerik.WinControls.UI.RadButton
    Friend WithEvents TranslateAll As Telerik.WinControls.UI.RadCheckBox
    Friend WithEvents lblTranslateAll As Telerik.WinControls.UI.RadLabel
    Friend WithEvents ToSyntaxList As Telerik.WinControls.UI.RadDropDownList
End Class
