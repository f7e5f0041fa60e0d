<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class FormMBuilderMaterials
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
        Me.MBlockList = New Telerik.WinControls.UI.RadDropDownList()
        Me.DBList = New Telerik.WinControls.UI.RadDropDownList()
        Me.lblDB = New Telerik.WinControls.UI.RadLabel()
        Me.bUpdate = New Telerik.WinControls.UI.RadButton()
        Me.bExit = New Telerik.WinControls.UI.RadButton()
        Me.LayerSeriesList = New Telerik.WinControls.UI.RadDropDownList()
        Me.lblLayerSeries = New Telerik.WinControls.UI.RadLabel()
        Me.lblBlock = New Telerik.WinControls.UI.RadLabel()
        Me.lblMaterials = New Telerik.WinControls.UI.RadLabel()
        Me.MMaterialList = New Telerik.WinControls.UI.RadDropDownList()
        Me.Image = New System.Windows.Forms.PictureBox()
        Me.Width = New Telerik.WinControls.UI.RadTextBox()
        Me.Height = New Telerik.WinControls.UI.RadTextBox()
        Me.lblWidth = New Telerik.WinControls.UI.RadLabel()
        Me.lblHeight = New Telerik.WinControls.UI.RadLabel()
        Me.bLoadAllLayersInSeries = New Telerik.WinControls.UI.RadButton()
        Me.lblDescription = New Telerik.WinControls.UI.RadLabel()
        Me.Description = New Telerik.WinControls.UI.RadTextBox()
        Me.lblImage = New Telerik.WinControls.UI.RadLabel()
        Me.bLoadFromFile = New Telerik.WinControls.UI.RadButton()
        Me.bSaveToFile = New Telerik.WinControls.UI.RadButton()
        Me.bDelete = New Telerik.WinControls.UI.RadButton()
        Me.lblDrawingMode = New Telerik.WinControls.UI.RadLabel()
        Me.DrawingModeList = New Telerik.WinControls.UI.RadDropDownList()
        Me.lblScaleY = New Telerik.WinControls.UI.RadLabel()
        Me.lblScaleX = New Telerik.WinControls.UI.RadLabel()
        Me.ScaleY = New Telerik.WinControls.UI.RadTextBox()
        Me.ScaleX = New Telerik.WinControls.UI.RadTextBox()
        Me.LblLayers = New Telerik.WinControls.UI.RadLabel()
        Me.LayersList = New Telerik.WinControls.UI.RadDropDownList()
        Me.bLoadLayer = New Telerik.WinControls.UI.RadButton()
        CType(Me.MBlockList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DBList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblDB, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bUpdate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bExit, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayerSeriesList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblLayerSeries, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblBlock, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblMaterials, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MMaterialList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Image, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Width, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Height, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblWidth, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblHeight, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bLoadAllLayersInSeries, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblDescription, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Description, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblImage, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bLoadFromFile, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bSaveToFile, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bDelete, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblDrawingMode, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DrawingModeList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblScaleY, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblScaleX, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ScaleY, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ScaleX, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LblLayers, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayersList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bLoadLayer, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'MBlockList
        '
        Me.MBlockList.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.MBlockList.AutoCompleteDisplayMember = Nothing
        Me.MBlockList.AutoCompleteValueMember = Nothing
        Me.MBlockList.DropDownSizingMode = CType((Telerik.WinControls.UI.SizingMode.UpDown Or Telerik.WinControls.UI.SizingMode.RightBottom), Telerik.WinControls.UI.SizingMode)
        Me.MBlockList.Location = New System.Drawing.Point(170, 12)
        Me.MBlockList.Name = "MBlockList"
        Me.MBlockList.RootElement.UseDefaultDisabledPaint = True
        Me.MBlockList.Size = New System.Drawing.Size(275, 20)
        Me.MBlockList.TabIndex = 513
        '
        'DBList
        '
        Me.DBList.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DBList.AutoCompleteDisplayMember = Nothing
        Me.DBList.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.DBList.AutoCompleteValueMember = Nothing
        Me.DBList.DropDownSizingMode = CType((Telerik.WinControls.UI.SizingMode.UpDown Or Telerik.WinControls.UI.SizingMode.RightBottom), Telerik.WinControls.UI.SizingMode)
        Me.DBList.Location = New System.Drawing.Point(170, 428)
        Me.DBList.Name = "DBList"
        Me.DBList.RootElement.UseDefaultDisabledPaint = True
        Me.DBList.Size = New System.Drawing.Size(275, 20)
        Me.DBList.TabIndex = 515
        '
        'lblDB
        '
        Me.lblDB.Location = New System.Drawing.Point(12, 428)
        Me.lblDB.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.lblDB.Name = "lblDB"
        Me.lblDB.Size = New System.Drawing.Size(55, 18)
        Me.lblDB.TabIndex = 514
        Me.lblDB.Text = "Database:"
        '
        'bUpdate
        '
        Me.bUpdate.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bUpdate.Location = New System.Drawing.Point(376, 359)
        Me.bUpdate.Name = "bUpdate"
        Me.bUpdate.Size = New System.Drawing.Size(69, 24)
        Me.bUpdate.TabIndex = 516
        Me.bUpdate.Text = "Update"
        '
        'bExit
        '
        Me.bExit.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bExit.Location = New System.Drawing.Point(376, 562)
        Me.bExit.Name = "bExit"
        Me.bExit.Size = New System.Drawing.Size(69, 24)
        Me.bExit.TabIndex = 517
        Me.bExit.Text = "Exit"
        '
        'LayerSeriesList
        '
        Me.LayerSeriesList.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LayerSeriesList.AutoCompleteDisplayMember = Nothing
        Me.LayerSeriesList.AutoCompleteValueMember = Nothing
        Me.LayerSeriesList.DropDownSizingMode = CType((Telerik.WinControls.UI.SizingMode.UpDown Or Telerik.WinControls.UI.SizingMode.RightBottom), Telerik.WinControls.UI.SizingMode)
        Me.LayerSeriesList.Location = New System.Drawing.Point(170, 454)
        Me.LayerSeriesList.Name = "LayerSeriesList"
        Me.LayerSeriesList.RootElement.UseDefaultDisabledPaint = True
        Me.LayerSeriesList.Size = New System.Drawing.Size(275, 20)
        Me.LayerSeriesList.TabIndex = 520
        '
        'lblLayerSeries
        '
        Me.lblLayerSeries.Location = New System.Drawing.Point(12, 454)
        Me.lblLayerSeries.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.lblLayerSeries.Name = "lblLayerSeries"
        Me.lblLayerSeries.Size = New System.Drawing.Size(68, 18)
        Me.lblLayerSeries.TabIndex = 521
        Me.lblLayerSeries.Text = "Layer Series:"
        '
        'lblBlock
        '
        Me.lblBlock.Location = New System.Drawing.Point(12, 12)
        Me.lblBlock.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.lblBlock.Name = "lblBlock"
        Me.lblBlock.Size = New System.Drawing.Size(35, 18)
        Me.lblBlock.TabIndex = 522
        Me.lblBlock.Text = "Block:"
        '
        'lblMaterials
        '
        Me.lblMaterials.Location = New System.Drawing.Point(12, 38)
        Me.lblMaterials.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.lblMaterials.Name = "lblMaterials"
        Me.lblMaterials.Size = New System.Drawing.Size(54, 18)
        Me.lblMaterials.TabIndex = 523
        Me.lblMaterials.Text = "Materials:"
        '
        'MMaterialList
        '
        Me.MMaterialList.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.MMaterialList.AutoCompleteDisplayMember = Nothing
        Me.MMaterialList.AutoCompleteValueMember = Nothing
        Me.MMaterialList.DropDownSizingMode = CType((Telerik.WinControls.UI.SizingMode.UpDown Or Telerik.WinControls.UI.SizingMode.RightBottom), Telerik.WinControls.UI.SizingMode)
        Me.MMaterialList.Location = New System.Drawing.Point(170, 38)
        Me.MMaterialList.Name = "MMaterialList"
        Me.MMaterialList.RootElement.UseDefaultDisabledPaint = True
        Me.MMaterialList.Size = New System.Drawing.Size(275, 20)
        Me.MMaterialList.TabIndex = 524
        '
        'Image
        '
        Me.Image.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Image.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Image.Location = New System.Drawing.Point(170, 90)
        Me.Image.Name = "Image"
        Me.Image.Size = New System.Drawing.Size(275, 159)
        Me.Image.TabIndex = 525
        Me.Image.TabStop = False
        '
        'Width
        '
        Me.Width.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Width.Location = New System.Drawing.Point(170, 255)
        Me.Width.Name = "Width"
        Me.Width.RootElement.UseDefaultDisabledPaint = True
        Me.Width.Size = New System.Drawing.Size(275, 20)
        Me.Width.TabIndex = 526
        '
        'Height
        '
        Me.Height.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Height.Location = New System.Drawing.Point(170, 281)
        Me.Height.Name = "Height"
        Me.Height.RootElement.UseDefaultDisabledPaint = True
        Me.Height.Size = New System.Drawing.Size(275, 20)
        Me.Height.TabIndex = 527
        '
        'lblWidth
        '
        Me.lblWidth.Location = New System.Drawing.Point(12, 256)
        Me.lblWidth.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.lblWidth.Name = "lblWidth"
        Me.lblWidth.Size = New System.Drawing.Size(39, 18)
        Me.lblWidth.TabIndex = 528
        Me.lblWidth.Text = "Width:"
        '
        'lblHeight
        '
        Me.lblHeight.Location = New System.Drawing.Point(13, 282)
        Me.lblHeight.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.lblHeight.Name = "lblHeight"
        Me.lblHeight.Size = New System.Drawing.Size(42, 18)
        Me.lblHeight.TabIndex = 529
        Me.lblHeight.Text = "Height:"
        '
        'bLoadAllLayersInSeries
        '
        Me.bLoadAllLayersInSeries.Location = New System.Drawing.Point(170, 562)
        Me.bLoadAllLayersInSeries.Name = "bLoadAllLayersInSeries"
        Me.bLoadAllLayersInSeries.Size = New System.Drawing.Size(154, 24)
        Me.bLoadAllLayersInSeries.TabIndex = 530
        Me.bLoadAllLayersInSeries.Text = "Load all layers in series"
        '
        'lblDescription
        '
        Me.lblDescription.Location = New System.Drawing.Point(12, 65)
        Me.lblDescription.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.lblDescription.Name = "lblDescription"
        Me.lblDescription.Size = New System.Drawing.Size(66, 18)
        Me.lblDescription.TabIndex = 532
        Me.lblDescription.Text = "Description:"
        '
        'Description
        '
        Me.Description.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Description.Location = New System.Drawing.Point(170, 64)
        Me.Description.Name = "Description"
        Me.Description.RootElement.UseDefaultDisabledPaint = True
        Me.Description.Size = New System.Drawing.Size(275, 20)
        Me.Description.TabIndex = 531
        '
        'lblImage
        '
        Me.lblImage.Location = New System.Drawing.Point(12, 90)
        Me.lblImage.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.lblImage.Name = "lblImage"
        Me.lblImage.Size = New System.Drawing.Size(40, 18)
        Me.lblImage.TabIndex = 533
        Me.lblImage.Text = "Image:"
        '
        'bLoadFromFile
        '
        Me.bLoadFromFile.Location = New System.Drawing.Point(170, 359)
        Me.bLoadFromFile.Name = "bLoadFromFile"
        Me.bLoadFromFile.Size = New System.Drawing.Size(154, 24)
        Me.bLoadFromFile.TabIndex = 534
        Me.bLoadFromFile.Text = "Load from file"
        '
        'bSaveToFile
        '
        Me.bSaveToFile.Location = New System.Drawing.Point(170, 389)
        Me.bSaveToFile.Name = "bSaveToFile"
        Me.bSaveToFile.Size = New System.Drawing.Size(154, 24)
        Me.bSaveToFile.TabIndex = 535
        Me.bSaveToFile.Text = "Save to file"
        '
        'bDelete
        '
        Me.bDelete.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bDelete.Location = New System.Drawing.Point(376, 389)
        Me.bDelete.Name = "bDelete"
        Me.bDelete.Size = New System.Drawing.Size(69, 24)
        Me.bDelete.TabIndex = 536
        Me.bDelete.Text = "Delete"
        '
        'lblDrawingMode
        '
        Me.lblDrawingMode.Location = New System.Drawing.Point(12, 506)
        Me.lblDrawingMode.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.lblDrawingMode.Name = "lblDrawingMode"
        Me.lblDrawingMode.Size = New System.Drawing.Size(83, 18)
        Me.lblDrawingMode.TabIndex = 538
        Me.lblDrawingMode.Text = "Drawing Mode:"
        '
        'DrawingModeList
        '
        Me.DrawingModeList.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DrawingModeList.AutoCompleteDisplayMember = Nothing
        Me.DrawingModeList.AutoCompleteValueMember = Nothing
        Me.DrawingModeList.DropDownSizingMode = CType((Telerik.WinControls.UI.SizingMode.UpDown Or Telerik.WinControls.UI.SizingMode.RightBottom), Telerik.WinControls.UI.SizingMode)
        Me.DrawingModeList.Location = New System.Drawing.Point(170, 506)
        Me.DrawingModeList.Name = "DrawingModeList"
        Me.DrawingModeList.RootElement.UseDefaultDisabledPaint = True
        Me.DrawingModeList.Size = New System.Drawing.Size(275, 20)
        Me.DrawingModeList.TabIndex = 537
        '
        'lblScaleY
        '
        Me.lblScaleY.Location = New System.Drawing.Point(13, 334)
        Me.lblScaleY.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.lblScaleY.Name = "lblScaleY"
        Me.lblScaleY.Size = New System.Drawing.Size(44, 18)
        Me.lblScaleY.TabIndex = 542
        Me.lblScaleY.Text = "Scale Y:"
        '
        'lblScaleX
        '
        Me.lblScaleX.Location = New System.Drawing.Point(12, 308)
        Me.lblScaleX.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.lblScaleX.Name = "lblScaleX"
        Me.lblScaleX.Size = New System.Drawing.Size(44, 18)
        Me.lblScaleX.TabIndex = 541
        Me.lblScaleX.Text = "Scale X:"
        '
        'ScaleY
        '
        Me.ScaleY.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ScaleY.Location = New System.Drawing.Point(170, 333)
        Me.ScaleY.Name = "ScaleY"
        Me.ScaleY.RootElement.UseDefaultDisabledPaint = True
        Me.ScaleY.Size = New System.Drawing.Size(275, 20)
        Me.ScaleY.TabIndex = 540
        '
        'ScaleX
        '
        Me.ScaleX.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ScaleX.Location = New System.Drawing.Point(170, 307)
        Me.ScaleX.Name = "ScaleX"
        Me.ScaleX.RootElement.UseDefaultDisabledPaint = True
        Me.ScaleX.Size = New System.Drawing.Size(275, 20)
        Me.ScaleX.TabIndex = 539
        '
        'LblLayers
        '
        Me.LblLayers.Location = New System.Drawing.Point(12, 480)
        Me.LblLayers.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.LblLayers.Name = "LblLayers"
        Me.LblLayers.Size = New System.Drawing.Size(40, 18)
        Me.LblLayers.TabIndex = 544
        Me.LblLayers.Text = "Layers:"
        '
        'LayersList
        '
        Me.LayersList.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LayersList.AutoCompleteDisplayMember = Nothing
        Me.LayersList.AutoCompleteValueMember = Nothing
        Me.LayersList.DropDownSizingMode = CType((Telerik.WinControls.UI.SizingMode.UpDown Or Telerik.WinControls.UI.SizingMode.RightBottom), Telerik.WinControls.UI.SizingMode)
        Me.LayersList.Location = New System.Drawing.Point(170, 480)
        Me.LayersList.Name = "LayersList"
        Me.LayersList.RootElement.UseDefaultDisabledPaint = True
        Me.LayersList.Size = New System.Drawing.Size(275, 20)
        Me.LayersList.TabIndex = 543
        '
        'bLoadLayer
        '
        Me.bLoadLayer.Location = New System.Drawing.Point(170, 532)
        Me.bLoadLayer.Name = "bLoadLayer"
        Me.bLoadLayer.Size = New System.Drawing.Size(154, 24)
        Me.bLoadLayer.TabIndex = 545
        Me.bLoadLayer.Text = "Load layer"
        '
        'FormMBuilderMaterials
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(457, 598)
        Me.Controls.Add(Me.bLoadLayer)
        Me.Controls.Add(Me.LblLayers)
        Me.Controls.Add(Me.LayersList)
        Me.Controls.Add(Me.lblScaleY)
        Me.Controls.Add(Me.lblScaleX)
        Me.Controls.Add(Me.ScaleY)
        Me.Controls.Add(Me.ScaleX)
        Me.Controls.Add(Me.lblDrawingMode)
        Me.Controls.Add(Me.DrawingModeList)
        Me.Controls.Add(Me.bDelete)
        Me.Controls.Add(Me.bSaveToFile)
        Me.Controls.Add(Me.bLoadFromFile)
        Me.Controls.Add(Me.lblImage)
        Me.Controls.Add(Me.lblDescription)
        Me.Controls.Add(Me.Description)
        Me.Controls.Add(Me.bLoadAllLayersInSeries)
        Me.Controls.Add(Me.lblHeight)
        Me.Controls.Add(Me.lblWidth)
        Me.Controls.Add(Me.Height)
        Me.Controls.Add(Me.Width)
        Me.Controls.Add(Me.Image)
        Me.Controls.Add(Me.MMaterialList)
        Me.Controls.Add(Me.lblMaterials)
        Me.Controls.Add(Me.lblBlock)
        Me.Controls.Add(Me.lblLayerSeries)
        Me.Controls.Add(Me.LayerSeriesList)
        Me.Controls.Add(Me.bUpdate)
        Me.Controls.Add(Me.bExit)
        Me.Controls.Add(Me.DBList)
        Me.Controls.Add(Me.lblDB)
        Me.Controls.Add(Me.MBlockList)
        Me.Name = "FormMBuilderMaterials"
        Me.RootElement.ApplyShapeToControl = True
        Me.Text = "FormMBuilderMaterials"
        CType(Me.MBlockList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DBList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblDB, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bUpdate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bExit, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayerSeriesList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblLayerSeries, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblBlock, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblMaterials, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MMaterialList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Image, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Width, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Height, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblWidth, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblHeight, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bLoadAllLayersInSeries, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblDescription, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Description, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblImage, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bLoadFromFile, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bSaveToFile, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bDelete, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblDrawingMode, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DrawingModeList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblScaleY, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblScaleX, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ScaleY, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ScaleX, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LblLayers, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayersList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bLoadLayer, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents MBlockList As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents DBList As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents lblDB As Telerik.WinControls.UI.RadLabel
    Friend WithEvents bUpdate As Telerik.WinControls.UI.RadButton
    Friend WithEvents bExit As Telerik.WinControls.UI.RadButton
    Friend WithEvents LayerSeriesList As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents lblLayerSeries As Telerik.WinControls.UI.RadLabel
    Friend WithEvents lblBlock As Telerik.WinControls.UI.RadLabel
    Friend WithEvents lblMaterials As Telerik.WinControls.UI.RadLabel
    Friend WithEvents MMaterialList As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents Image As PictureBox
    Friend WithEvents Width As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents Height As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents lblWidth As Telerik.WinControls.UI.RadLabel
    Friend WithEvents lblHeight As Telerik.WinControls.UI.RadLabel
    Friend WithEvents bLoadAllLayersInSeries As Telerik.WinControls.UI.RadButton
    Friend WithEvents lblDescription As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Description As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents lblImage As Telerik.WinControls.UI.RadLabel
    Friend WithEvents bLoadFromFile As Telerik.WinControls.UI.RadButton
    Friend WithEvents bSaveToFile As Telerik.WinControls.UI.RadButton
    Friend WithEvents bDelete As Telerik.WinControls.UI.RadButton
    Friend WithEvents lblDrawingMode As Telerik.WinControls.UI.RadLabel
    Friend WithEvents DrawingModeList As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents lblScaleY As Telerik.WinControls.UI.RadLabel
    Friend WithEvents lblScaleX As Telerik.WinControls.UI.RadLabel
    Friend WithEvents ScaleY As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents ScaleX As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents LblLayers As Telerik.WinControls.UI.RadLabel
    Friend WithEvents LayersList As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents bLoadLayer As Telerik.WinControls.UI.RadButton
End Class
