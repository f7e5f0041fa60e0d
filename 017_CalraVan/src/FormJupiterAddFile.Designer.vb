Imports Telerik.WinControls.UI


<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormJupiterAddFile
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

        Dim GridViewTextBoxColumn1 As Telerik.WinControls.UI.GridViewTextBoxColumn = New Telerik.WinControls.UI.GridViewTextBoxColumn
        Dim GridViewTextBoxColumn2 As Telerik.WinControls.UI.GridViewTextBoxColumn = New Telerik.WinControls.UI.GridViewTextBoxColumn
        Dim GridViewComboBoxColumn1 As Telerik.WinControls.UI.GridViewComboBoxColumn = New Telerik.WinControls.UI.GridViewComboBoxColumn
        Dim GridViewTextBoxColumn4 As Telerik.WinControls.UI.GridViewTextBoxColumn = New Telerik.WinControls.UI.GridViewTextBoxColumn
        Dim GridViewHyperlinkColumn1 As Telerik.WinControls.UI.GridViewHyperlinkColumn = New Telerik.WinControls.UI.GridViewHyperlinkColumn
        Dim GridViewTextBoxColumn5 As Telerik.WinControls.UI.GridViewTextBoxColumn = New Telerik.WinControls.UI.GridViewTextBoxColumn
        Dim GridViewTextBoxColumn6 As Telerik.WinControls.UI.GridViewTextBoxColumn = New Telerik.WinControls.UI.GridViewTextBoxColumn
        Dim TableViewDefinition1 As Telerik.WinControls.UI.TableViewDefinition = New Telerik.WinControls.UI.TableViewDefinition
        Me.LblDocuments = New Telerik.WinControls.UI.RadLabel
        Me.LblObjectName = New Telerik.WinControls.UI.RadLabel
        Me.bSourceFile = New Telerik.WinControls.UI.RadButton
        Me.Filename = New Telerik.WinControls.UI.RadTextBox
        Me.LblVersionNo = New Telerik.WinControls.UI.RadLabel
        Me.LblFilename = New Telerik.WinControls.UI.RadLabel
        Me.bUpdate = New Telerik.WinControls.UI.RadButton
        Me.bUpload = New Telerik.WinControls.UI.RadButton
        Me.bDelete = New Telerik.WinControls.UI.RadButton
        Me.bExit = New Telerik.WinControls.UI.RadButton
        Me.DOCTYPEList = New Telerik.WinControls.UI.RadDropDownList
        Me.lblDOCTYPE = New Telerik.WinControls.UI.RadLabel
        Me.FileId = New Telerik.WinControls.UI.RadTextBox
        Me.LblFileId = New Telerik.WinControls.UI.RadLabel
        Me.Comments = New Telerik.WinControls.UI.RadTextBox
        Me.LblComments = New Telerik.WinControls.UI.RadLabel
        Me.DocumentList = New Telerik.WinControls.UI.RadGridView
        Me.OpenFileDialog = New System.Windows.Forms.OpenFileDialog
        Me.bNew = New Telerik.WinControls.UI.RadButton
        Me.VersionNoList = New Telerik.WinControls.UI.RadDropDownList
        Me.ObjectName = New Telerik.WinControls.UI.RadTextBox
        Me.ObjectType = New Telerik.WinControls.UI.RadDropDownList
        Me.LblObjectType = New Telerik.WinControls.UI.RadLabel
        Me.KeyValue = New Telerik.WinControls.UI.RadTextBox
        Me.LblObjectKey = New Telerik.WinControls.UI.RadLabel
        CType(Me.LblDocuments, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LblObjectName, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bSourceFile, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Filename, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LblVersionNo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LblFilename, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bUpdate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bUpload, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bDelete, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bExit, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DOCTYPEList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblDOCTYPE, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.FileId, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LblFileId, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Comments, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LblComments, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DocumentList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DocumentList.MasterTemplate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bNew, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.VersionNoList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ObjectName, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ObjectType, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LblObjectType, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.KeyValue, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LblObjectKey, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'LblDocuments
        '
        Me.LblDocuments.Location = New System.Drawing.Point(6, 91)
        Me.LblDocuments.Name = "LblDocuments"
        Me.LblDocuments.Size = New System.Drawing.Size(127, 18)
        Me.LblDocuments.TabIndex = 407
        Me.LblDocuments.Text = "Tilhørende Dokumenter:"
        '
        'LblObjectName
        '
        Me.LblObjectName.Location = New System.Drawing.Point(6, 67)
        Me.LblObjectName.Name = "LblObjectName"
        Me.LblObjectName.Size = New System.Drawing.Size(35, 18)
        Me.LblObjectName.TabIndex = 405
        Me.LblObjectName.Text = "Navn:"
        '
        'bSourceFile
        '
        Me.bSourceFile.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bSourceFile.Location = New System.Drawing.Point(705, 324)
        Me.bSourceFile.Name = "bSourceFile"
        Me.bSourceFile.Size = New System.Drawing.Size(20, 20)
        Me.bSourceFile.TabIndex = 521
        Me.bSourceFile.Text = ". ."
        '
        'Filename
        '
        Me.Filename.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Filename.Location = New System.Drawing.Point(172, 324)
        Me.Filename.Name = "Filename"
        Me.Filename.RootElement.UseDefaultDisabledPaint = True
        Me.Filename.Size = New System.Drawing.Size(527, 20)
        Me.Filename.TabIndex = 520
        '
        'LblVersionNo
        '
        Me.LblVersionNo.Location = New System.Drawing.Point(6, 403)
        Me.LblVersionNo.Name = "LblVersionNo"
        Me.LblVersionNo.Size = New System.Drawing.Size(46, 18)
        Me.LblVersionNo.TabIndex = 621
        Me.LblVersionNo.Text = "Version:"
        '
        'LblFilename
        '
        Me.LblFilename.Location = New System.Drawing.Point(6, 325)
        Me.LblFilename.Name = "LblFilename"
        Me.LblFilename.Size = New System.Drawing.Size(44, 18)
        Me.LblFilename.TabIndex = 623
        Me.LblFilename.Text = "Filnavn:"
        '
        'bUpdate
        '
        Me.bUpdate.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bUpdate.Location = New System.Drawing.Point(519, 550)
        Me.bUpdate.Name = "bUpdate"
        Me.bUpdate.Size = New System.Drawing.Size(56, 24)
        Me.bUpdate.TabIndex = 624
        Me.bUpdate.Text = "Opdater"
        '
        'bUpload
        '
        Me.bUpload.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bUpload.Location = New System.Drawing.Point(457, 550)
        Me.bUpload.Name = "bUpload"
        Me.bUpload.Size = New System.Drawing.Size(56, 24)
        Me.bUpload.TabIndex = 626
        Me.bUpload.Text = "Upload"
        '
        'bDelete
        '
        Me.bDelete.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bDelete.Location = New System.Drawing.Point(581, 550)
        Me.bDelete.Name = "bDelete"
        Me.bDelete.Size = New System.Drawing.Size(56, 24)
        Me.bDelete.TabIndex = 625
        Me.bDelete.Text = "Slet"
        '
        'bExit
        '
        Me.bExit.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bExit.Location = New System.Drawing.Point(643, 550)
        Me.bExit.Name = "bExit"
        Me.bExit.Size = New System.Drawing.Size(56, 24)
        Me.bExit.TabIndex = 627
        Me.bExit.Text = "Exit"
        '
        'DOCTYPEList
        '
        Me.DOCTYPEList.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DOCTYPEList.DefaultItemsCountInDropDown = 12
        Me.DOCTYPEList.DropDownSizingMode = Telerik.WinControls.UI.SizingMode.UpDownAndRightBottom
        Me.DOCTYPEList.Location = New System.Drawing.Point(172, 376)
        Me.DOCTYPEList.MaxDropDownItems = 24
        Me.DOCTYPEList.Name = "DOCTYPEList"
        Me.DOCTYPEList.Size = New System.Drawing.Size(528, 20)
        Me.DOCTYPEList.TabIndex = 628
        '
        'lblDOCTYPE
        '
        Me.lblDOCTYPE.Location = New System.Drawing.Point(6, 379)
        Me.lblDOCTYPE.Name = "lblDOCTYPE"
        Me.lblDOCTYPE.Size = New System.Drawing.Size(83, 18)
        Me.lblDOCTYPE.TabIndex = 629
        Me.lblDOCTYPE.Text = "Dokumenttype:"
        '
        'FileId
        '
        Me.FileId.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.FileId.Enabled = False
        Me.FileId.Location = New System.Drawing.Point(172, 350)
        Me.FileId.Name = "FileId"
        Me.FileId.RootElement.UseDefaultDisabledPaint = True
        Me.FileId.Size = New System.Drawing.Size(527, 20)
        Me.FileId.TabIndex = 631
        '
        'LblFileId
        '
        Me.LblFileId.Location = New System.Drawing.Point(6, 351)
        Me.LblFileId.Name = "LblFileId"
        Me.LblFileId.Size = New System.Drawing.Size(41, 18)
        Me.LblFileId.TabIndex = 630
        Me.LblFileId.Text = "File Id.:"
        '
        'Comments
        '
        Me.Comments.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Comments.AutoSize = False
        Me.Comments.Location = New System.Drawing.Point(172, 429)
        Me.Comments.Multiline = True
        Me.Comments.Name = "Comments"
        Me.Comments.RootElement.UseDefaultDisabledPaint = True
        Me.Comments.Size = New System.Drawing.Size(527, 115)
        Me.Comments.TabIndex = 632
        '
        'LblComments
        '
        Me.LblComments.Location = New System.Drawing.Point(6, 428)
        Me.LblComments.Name = "LblComments"
        Me.LblComments.Size = New System.Drawing.Size(63, 18)
        Me.LblComments.TabIndex = 633
        Me.LblComments.Text = "Comments:"
        '
        'DocumentList
        '
        Me.DocumentList.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DocumentList.BeginEditMode = Telerik.WinControls.RadGridViewBeginEditMode.BeginEditOnKeystroke
        Me.DocumentList.Location = New System.Drawing.Point(172, 90)
        '
        '
        '
        Me.DocumentList.MasterTemplate.AddNewRowPosition = Telerik.WinControls.UI.SystemRowPosition.Top
        Me.DocumentList.MasterTemplate.AllowAddNewRow = False
        Me.DocumentList.MasterTemplate.AllowColumnReorder = False
        Me.DocumentList.MasterTemplate.AllowDeleteRow = False
        Me.DocumentList.MasterTemplate.AllowEditRow = False
        Me.DocumentList.MasterTemplate.AllowRowResize = False
        Me.DocumentList.MasterTemplate.AutoGenerateColumns = False
        GridViewTextBoxColumn1.DataType = GetType(Long)
        GridViewTextBoxColumn1.FieldName = "FILEID"
        GridViewTextBoxColumn1.HeaderText = "FILEID"
        GridViewTextBoxColumn1.HeaderTextAlignment = System.Drawing.ContentAlignment.MiddleLeft
        GridViewTextBoxColumn1.IsVisible = False
        GridViewTextBoxColumn1.Name = "FILEID"
        GridViewTextBoxColumn1.Width = 140
        GridViewTextBoxColumn2.FieldName = "BOREHOLENO"
        GridViewTextBoxColumn2.HeaderText = "BOREHOLENO"
        GridViewTextBoxColumn2.HeaderTextAlignment = System.Drawing.ContentAlignment.MiddleLeft
        GridViewTextBoxColumn2.IsVisible = False
        GridViewTextBoxColumn2.Name = "BOREHOLENO"
        GridViewTextBoxColumn2.Width = 180
        GridViewComboBoxColumn1.FieldName = "DOCTYPE"
        GridViewComboBoxColumn1.HeaderText = "Type"
        GridViewComboBoxColumn1.Name = "DOCTYPE"
        GridViewComboBoxColumn1.Width = 200
        GridViewTextBoxColumn4.DataType = GetType(Integer)
        GridViewTextBoxColumn4.FieldName = "VERSIONNO"
        GridViewTextBoxColumn4.HeaderText = "Version"
        GridViewTextBoxColumn4.Name = "VERSIONNO"
        GridViewHyperlinkColumn1.FieldName = "URL"
        GridViewHyperlinkColumn1.HeaderText = "URL"
        GridViewHyperlinkColumn1.Name = "URL"
        GridViewHyperlinkColumn1.Width = 350
        GridViewTextBoxColumn5.FieldName = "COMMENTS"
        GridViewTextBoxColumn5.HeaderText = "Comments"
        GridViewTextBoxColumn5.Name = "COMMENTS"
        GridViewTextBoxColumn5.Width = 350
        GridViewTextBoxColumn6.FieldName = "FILETYPE"
        GridViewTextBoxColumn6.HeaderText = "FILETYPE"
        GridViewTextBoxColumn6.HeaderTextAlignment = System.Drawing.ContentAlignment.MiddleLeft
        GridViewTextBoxColumn6.IsVisible = False
        GridViewTextBoxColumn6.Name = "FILETYPE"
        GridViewTextBoxColumn6.TextAlignment = System.Drawing.ContentAlignment.MiddleRight
        GridViewTextBoxColumn6.Width = 60
        Me.DocumentList.MasterTemplate.Columns.Add(GridViewTextBoxColumn1)
        Me.DocumentList.MasterTemplate.Columns.Add(GridViewTextBoxColumn2)
        Me.DocumentList.MasterTemplate.Columns.Add(GridViewComboBoxColumn1)
        Me.DocumentList.MasterTemplate.Columns.Add(GridViewTextBoxColumn4)
        Me.DocumentList.MasterTemplate.Columns.Add(GridViewHyperlinkColumn1)
        Me.DocumentList.MasterTemplate.Columns.Add(GridViewTextBoxColumn5)
        Me.DocumentList.MasterTemplate.Columns.Add(GridViewTextBoxColumn6)
        Me.DocumentList.MasterTemplate.MultiSelect = True
        Me.DocumentList.MasterTemplate.ViewDefinition = TableViewDefinition1
        Me.DocumentList.Name = "DocumentList"
        Me.DocumentList.ShowGroupPanel = False
        Me.DocumentList.Size = New System.Drawing.Size(527, 228)
        Me.DocumentList.TabIndex = 634
        '
        'OpenFileDialog
        '
        Me.OpenFileDialog.FileName = "OpenFileDialog"
        '
        'bNew
        '
        Me.bNew.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bNew.Location = New System.Drawing.Point(395, 550)
        Me.bNew.Name = "bNew"
        Me.bNew.Size = New System.Drawing.Size(56, 24)
        Me.bNew.TabIndex = 635
        Me.bNew.Text = "New"
        '
        'VersionNoList
        '
        Me.VersionNoList.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.VersionNoList.DefaultItemsCountInDropDown = 12
        Me.VersionNoList.DropDownSizingMode = Telerik.WinControls.UI.SizingMode.UpDownAndRightBottom
        Me.VersionNoList.Location = New System.Drawing.Point(172, 403)
        Me.VersionNoList.MaxDropDownItems = 24
        Me.VersionNoList.Name = "VersionNoList"
        Me.VersionNoList.Size = New System.Drawing.Size(528, 20)
        Me.VersionNoList.TabIndex = 636
        '
        'ObjectName
        '
        Me.ObjectName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ObjectName.Location = New System.Drawing.Point(172, 64)
        Me.ObjectName.Name = "ObjectName"
        Me.ObjectName.RootElement.UseDefaultDisabledPaint = True
        Me.ObjectName.Size = New System.Drawing.Size(527, 20)
        Me.ObjectName.TabIndex = 637
        '
        'ObjectType
        '
        Me.ObjectType.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ObjectType.DefaultItemsCountInDropDown = 12
        Me.ObjectType.DropDownSizingMode = Telerik.WinControls.UI.SizingMode.UpDownAndRightBottom
        Me.ObjectType.Location = New System.Drawing.Point(172, 12)
        Me.ObjectType.MaxDropDownItems = 24
        Me.ObjectType.Name = "ObjectType"
        Me.ObjectType.Size = New System.Drawing.Size(527, 20)
        Me.ObjectType.TabIndex = 638
        '
        'LblObjectType
        '
        Me.LblObjectType.Location = New System.Drawing.Point(6, 15)
        Me.LblObjectType.Name = "LblObjectType"
        Me.LblObjectType.Size = New System.Drawing.Size(33, 18)
        Me.LblObjectType.TabIndex = 639
        Me.LblObjectType.Text = "Type:"
        '
        'KeyValue
        '
        Me.KeyValue.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.KeyValue.Location = New System.Drawing.Point(172, 38)
        Me.KeyValue.Name = "KeyValue"
        Me.KeyValue.RootElement.UseDefaultDisabledPaint = True
        Me.KeyValue.Size = New System.Drawing.Size(527, 20)
        Me.KeyValue.TabIndex = 641
        '
        'LblObjectKey
        '
        Me.LblObjectKey.Location = New System.Drawing.Point(6, 41)
        Me.LblObjectKey.Name = "LblObjectKey"
        Me.LblObjectKey.Size = New System.Drawing.Size(39, 18)
        Me.LblObjectKey.TabIndex = 640
        Me.LblObjectKey.Text = "Nøgle:"
        '
        'FormJupiterAddFile
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(733, 585)
        Me.Controls.Add(Me.KeyValue)
        Me.Controls.Add(Me.LblObjectKey)
        Me.Controls.Add(Me.ObjectType)
        Me.Controls.Add(Me.LblObjectType)
        Me.Controls.Add(Me.ObjectName)
        Me.Controls.Add(Me.VersionNoList)
        Me.Controls.Add(Me.bNew)
        Me.Controls.Add(Me.DocumentList)
        Me.Controls.Add(Me.LblComments)
        Me.Controls.Add(Me.Comments)
        Me.Controls.Add(Me.FileId)
        Me.Controls.Add(Me.LblFileId)
        Me.Controls.Add(Me.DOCTYPEList)
        Me.Controls.Add(Me.lblDOCTYPE)
        Me.Controls.Add(Me.bUpdate)
        Me.Controls.Add(Me.bUpload)
        Me.Controls.Add(Me.bDelete)
        Me.Controls.Add(Me.bExit)
        Me.Controls.Add(Me.LblFilename)
        Me.Controls.Add(Me.LblVersionNo)
        Me.Controls.Add(Me.bSourceFile)
        Me.Controls.Add(Me.Filename)
        Me.Controls.Add(Me.LblDocuments)
        Me.Controls.Add(Me.LblObjectName)
        Me.Name = "FormJupiterAddFile"
        Me.RootElement.ApplyShapeToControl = True
        Me.Text = "FormJupiterAddFile"
        CType(Me.LblDocuments, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LblObjectName, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bSourceFile, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Filename, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LblVersionNo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LblFilename, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bUpdate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bUpload, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bDelete, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bExit, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DOCTYPEList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblDOCTYPE, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.FileId, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LblFileId, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Comments, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LblComments, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DocumentList.MasterTemplate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DocumentList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bNew, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.VersionNoList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ObjectName, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ObjectType, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LblObjectType, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.KeyValue, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LblObjectKey, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents LblDocuments As Telerik.WinControls.UI.RadLabel
    Friend WithEvents LblObjectName As Telerik.WinControls.UI.RadLabel
    Friend WithEvents bSourceFile As Telerik.WinControls.UI.RadButton
    Friend WithEvents Filename As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents LblVersionNo As Telerik.WinControls.UI.RadLabel
    Friend WithEvents LblFilename As Telerik.WinControls.UI.RadLabel
    Friend WithEvents bUpdate As Telerik.WinControls.UI.RadButton
    Friend WithEvents bUpload As Telerik.WinControls.UI.RadButton
    Friend WithEvents bDelete As Telerik.WinControls.UI.RadButton
    Friend WithEvents bExit As Telerik.WinControls.UI.RadButton
    Friend WithEvents DOCTYPEList As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents lblDOCTYPE As Telerik.WinControls.UI.RadLabel
    Friend WithEvents FileId As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents LblFileId As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Comments As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents LblComments As Telerik.WinControls.UI.RadLabel
    Friend WithEvents DocumentList As Telerik.WinControls.UI.RadGridView
    Friend WithEvents OpenFileDialog As System.Windows.Forms.OpenFileDialog
    Friend WithEvents bNew As Telerik.WinControls.UI.RadButton
    Friend WithEvents VersionNoList As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents ObjectName As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents ObjectType As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents LblObjectType As Telerik.WinControls.UI.RadLabel
    Friend WithEvents KeyValue As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents LblObjectKey As Telerik.WinControls.UI.RadLabel
End Class
