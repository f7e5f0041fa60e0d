<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormAddLayer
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormAddLayer))
        Me.WKTColumn = New Telerik.WinControls.UI.RadDropDownList()
        Me.Y1Column = New Telerik.WinControls.UI.RadDropDownList()
        Me.X1Column = New Telerik.WinControls.UI.RadDropDownList()
        Me.EpsgList = New Telerik.WinControls.UI.RadDropDownList()
        Me.lblX1Column = New System.Windows.Forms.Label()
        Me.lblEpsgList = New System.Windows.Forms.Label()
        Me.lblWKTColumn = New System.Windows.Forms.Label()
        Me.lblY1Column = New System.Windows.Forms.Label()
        Me.bAdd = New Telerik.WinControls.UI.RadButton()
        Me.bExit = New Telerik.WinControls.UI.RadButton()
        Me.MapList = New Telerik.WinControls.UI.RadDropDownList()
        Me.lblMap = New System.Windows.Forms.Label()
        Me.lblMapLayerList = New System.Windows.Forms.Label()
        Me.MapGroupList = New Telerik.WinControls.UI.RadDropDownList()
        Me.lblMapGroupList = New System.Windows.Forms.Label()
        Me.MapLayerList = New Telerik.WinControls.UI.RadDropDownList()
        Me.LabelColumn = New Telerik.WinControls.UI.RadDropDownList()
        Me.lblLabelColumn = New System.Windows.Forms.Label()
        Me.Y2Column = New Telerik.WinControls.UI.RadDropDownList()
        Me.X2Column = New Telerik.WinControls.UI.RadDropDownList()
        Me.lblX2Column = New System.Windows.Forms.Label()
        Me.lblY2Column = New System.Windows.Forms.Label()
        Me.ShapeType = New Telerik.WinControls.UI.RadDropDownList()
        Me.lblShapeType = New System.Windows.Forms.Label()
        Me.ValueColumn = New Telerik.WinControls.UI.RadDropDownList()
        Me.LblValueColumn = New System.Windows.Forms.Label()
        Me.ValueScale = New Telerik.WinControls.UI.RadDropDownList()
        Me.LblValueScale = New System.Windows.Forms.Label()
        Me.EpsgColumn = New Telerik.WinControls.UI.RadDropDownList()
        Me.lblEpsgColumn = New System.Windows.Forms.Label()
        Me.MapGroupName = New Telerik.WinControls.UI.RadTextBox()
        Me.lblMapGroupName = New System.Windows.Forms.Label()
        Me.lblMapLayerName = New System.Windows.Forms.Label()
        Me.MapLayerName = New Telerik.WinControls.UI.RadTextBox()
        CType(Me.WKTColumn, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Y1Column, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.X1Column, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EpsgList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bAdd, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bExit, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MapList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MapGroupList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MapLayerList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LabelColumn, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Y2Column, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.X2Column, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ShapeType, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ValueColumn, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ValueScale, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.EpsgColumn, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MapGroupName, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MapLayerName, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'WKTColumn
        '
        Me.WKTColumn.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.WKTColumn.AutoCompleteDisplayMember = Nothing
        Me.WKTColumn.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.WKTColumn.AutoCompleteValueMember = Nothing
        Me.WKTColumn.DropDownSizingMode = Telerik.WinControls.UI.SizingMode.UpDownAndRightBottom
        Me.WKTColumn.Location = New System.Drawing.Point(127, 326)
        Me.WKTColumn.Name = "WKTColumn"
        Me.WKTColumn.RootElement.UseDefaultDisabledPaint = True
        Me.WKTColumn.Size = New System.Drawing.Size(276, 20)
        Me.WKTColumn.TabIndex = 10
        '
        'Y1Column
        '
        Me.Y1Column.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Y1Column.AutoCompleteDisplayMember = Nothing
        Me.Y1Column.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.Y1Column.AutoCompleteValueMember = Nothing
        Me.Y1Column.DropDownSizingMode = Telerik.WinControls.UI.SizingMode.UpDownAndRightBottom
        Me.Y1Column.Location = New System.Drawing.Point(127, 247)
        Me.Y1Column.Name = "Y1Column"
        Me.Y1Column.RootElement.UseDefaultDisabledPaint = True
        Me.Y1Column.Size = New System.Drawing.Size(276, 20)
        Me.Y1Column.TabIndex = 7
        '
        'X1Column
        '
        Me.X1Column.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.X1Column.AutoCompleteDisplayMember = Nothing
        Me.X1Column.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.X1Column.AutoCompleteValueMember = Nothing
        Me.X1Column.DropDownSizingMode = Telerik.WinControls.UI.SizingMode.UpDownAndRightBottom
        Me.X1Column.Location = New System.Drawing.Point(127, 220)
        Me.X1Column.Name = "X1Column"
        Me.X1Column.RootElement.UseDefaultDisabledPaint = True
        Me.X1Column.Size = New System.Drawing.Size(276, 20)
        Me.X1Column.TabIndex = 6
        '
        'EpsgList
        '
        Me.EpsgList.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.EpsgList.AutoCompleteDisplayMember = Nothing
        Me.EpsgList.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.EpsgList.AutoCompleteValueMember = Nothing
        Me.EpsgList.DropDownSizingMode = Telerik.WinControls.UI.SizingMode.UpDownAndRightBottom
        Me.EpsgList.Location = New System.Drawing.Point(127, 168)
        Me.EpsgList.Name = "EpsgList"
        Me.EpsgList.RootElement.UseDefaultDisabledPaint = True
        Me.EpsgList.Size = New System.Drawing.Size(276, 20)
        Me.EpsgList.TabIndex = 4
        '
        'lblX1Column
        '
        Me.lblX1Column.AutoSize = True
        Me.lblX1Column.Location = New System.Drawing.Point(5, 221)
        Me.lblX1Column.Name = "lblX1Column"
        Me.lblX1Column.Size = New System.Drawing.Size(65, 13)
        Me.lblX1Column.TabIndex = 453
        Me.lblX1Column.Text = "X1 Column:"
        '
        'lblEpsgList
        '
        Me.lblEpsgList.AutoSize = True
        Me.lblEpsgList.Location = New System.Drawing.Point(5, 169)
        Me.lblEpsgList.Name = "lblEpsgList"
        Me.lblEpsgList.Size = New System.Drawing.Size(62, 13)
        Me.lblEpsgList.TabIndex = 456
        Me.lblEpsgList.Text = "Projection:"
        '
        'lblWKTColumn
        '
        Me.lblWKTColumn.AutoSize = True
        Me.lblWKTColumn.Location = New System.Drawing.Point(5, 327)
        Me.lblWKTColumn.Name = "lblWKTColumn"
        Me.lblWKTColumn.Size = New System.Drawing.Size(75, 13)
        Me.lblWKTColumn.TabIndex = 455
        Me.lblWKTColumn.Text = "WKT Column:"
        '
        'lblY1Column
        '
        Me.lblY1Column.AutoSize = True
        Me.lblY1Column.Location = New System.Drawing.Point(5, 248)
        Me.lblY1Column.Name = "lblY1Column"
        Me.lblY1Column.Size = New System.Drawing.Size(64, 13)
        Me.lblY1Column.TabIndex = 454
        Me.lblY1Column.Text = "Y1 Column:"
        '
        'bAdd
        '
        Me.bAdd.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bAdd.Location = New System.Drawing.Point(265, 430)
        Me.bAdd.Name = "bAdd"
        Me.bAdd.Size = New System.Drawing.Size(63, 24)
        Me.bAdd.TabIndex = 15
        Me.bAdd.Text = "Add"
        '
        'bExit
        '
        Me.bExit.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bExit.Location = New System.Drawing.Point(334, 430)
        Me.bExit.Name = "bExit"
        Me.bExit.Size = New System.Drawing.Size(69, 24)
        Me.bExit.TabIndex = 16
        Me.bExit.Text = "Exit"
        '
        'MapList
        '
        Me.MapList.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.MapList.AutoCompleteDisplayMember = Nothing
        Me.MapList.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.MapList.AutoCompleteValueMember = Nothing
        Me.MapList.DropDownSizingMode = Telerik.WinControls.UI.SizingMode.UpDownAndRightBottom
        Me.MapList.Location = New System.Drawing.Point(127, 12)
        Me.MapList.Name = "MapList"
        Me.MapList.RootElement.UseDefaultDisabledPaint = True
        Me.MapList.Size = New System.Drawing.Size(276, 20)
        Me.MapList.TabIndex = 1
        '
        'lblMap
        '
        Me.lblMap.AutoSize = True
        Me.lblMap.Location = New System.Drawing.Point(5, 13)
        Me.lblMap.Name = "lblMap"
        Me.lblMap.Size = New System.Drawing.Size(33, 13)
        Me.lblMap.TabIndex = 494
        Me.lblMap.Text = "Map:"
        '
        'lblMapLayerList
        '
        Me.lblMapLayerList.AutoSize = True
        Me.lblMapLayerList.Location = New System.Drawing.Point(5, 90)
        Me.lblMapLayerList.Name = "lblMapLayerList"
        Me.lblMapLayerList.Size = New System.Drawing.Size(62, 13)
        Me.lblMapLayerList.TabIndex = 496
        Me.lblMapLayerList.Text = "Map Layer:"
        '
        'MapGroupList
        '
        Me.MapGroupList.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.MapGroupList.AutoCompleteDisplayMember = Nothing
        Me.MapGroupList.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.MapGroupList.AutoCompleteValueMember = Nothing
        Me.MapGroupList.DropDownSizingMode = Telerik.WinControls.UI.SizingMode.UpDownAndRightBottom
        Me.MapGroupList.Location = New System.Drawing.Point(127, 38)
        Me.MapGroupList.Name = "MapGroupList"
        Me.MapGroupList.RootElement.UseDefaultDisabledPaint = True
        Me.MapGroupList.Size = New System.Drawing.Size(276, 20)
        Me.MapGroupList.TabIndex = 2
        '
        'lblMapGroupList
        '
        Me.lblMapGroupList.AutoSize = True
        Me.lblMapGroupList.Location = New System.Drawing.Point(5, 39)
        Me.lblMapGroupList.Name = "lblMapGroupList"
        Me.lblMapGroupList.Size = New System.Drawing.Size(89, 13)
        Me.lblMapGroupList.TabIndex = 498
        Me.lblMapGroupList.Text = "Map Group List:"
        '
        'MapLayerList
        '
        Me.MapLayerList.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.MapLayerList.AutoCompleteDisplayMember = Nothing
        Me.MapLayerList.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.MapLayerList.AutoCompleteValueMember = Nothing
        Me.MapLayerList.DropDownSizingMode = Telerik.WinControls.UI.SizingMode.UpDownAndRightBottom
        Me.MapLayerList.Location = New System.Drawing.Point(127, 90)
        Me.MapLayerList.Name = "MapLayerList"
        Me.MapLayerList.RootElement.UseDefaultDisabledPaint = True
        Me.MapLayerList.Size = New System.Drawing.Size(276, 20)
        Me.MapLayerList.TabIndex = 3
        '
        'LabelColumn
        '
        Me.LabelColumn.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelColumn.AutoCompleteDisplayMember = Nothing
        Me.LabelColumn.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.LabelColumn.AutoCompleteValueMember = Nothing
        Me.LabelColumn.DropDownSizingMode = Telerik.WinControls.UI.SizingMode.UpDownAndRightBottom
        Me.LabelColumn.Location = New System.Drawing.Point(127, 404)
        Me.LabelColumn.Name = "LabelColumn"
        Me.LabelColumn.RootElement.UseDefaultDisabledPaint = True
        Me.LabelColumn.Size = New System.Drawing.Size(276, 20)
        Me.LabelColumn.TabIndex = 13
        '
        'lblLabelColumn
        '
        Me.lblLabelColumn.AutoSize = True
        Me.lblLabelColumn.Location = New System.Drawing.Point(5, 405)
        Me.lblLabelColumn.Name = "lblLabelColumn"
        Me.lblLabelColumn.Size = New System.Drawing.Size(80, 13)
        Me.lblLabelColumn.TabIndex = 501
        Me.lblLabelColumn.Text = "Label Column:"
        '
        'Y2Column
        '
        Me.Y2Column.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Y2Column.AutoCompleteDisplayMember = Nothing
        Me.Y2Column.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.Y2Column.AutoCompleteValueMember = Nothing
        Me.Y2Column.DropDownSizingMode = Telerik.WinControls.UI.SizingMode.UpDownAndRightBottom
        Me.Y2Column.Location = New System.Drawing.Point(127, 300)
        Me.Y2Column.Name = "Y2Column"
        Me.Y2Column.RootElement.UseDefaultDisabledPaint = True
        Me.Y2Column.Size = New System.Drawing.Size(276, 20)
        Me.Y2Column.TabIndex = 9
        '
        'X2Column
        '
        Me.X2Column.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.X2Column.AutoCompleteDisplayMember = Nothing
        Me.X2Column.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.X2Column.AutoCompleteValueMember = Nothing
        Me.X2Column.DropDownSizingMode = Telerik.WinControls.UI.SizingMode.UpDownAndRightBottom
        Me.X2Column.Location = New System.Drawing.Point(127, 273)
        Me.X2Column.Name = "X2Column"
        Me.X2Column.RootElement.UseDefaultDisabledPaint = True
        Me.X2Column.Size = New System.Drawing.Size(276, 20)
        Me.X2Column.TabIndex = 8
        '
        'lblX2Column
        '
        Me.lblX2Column.AutoSize = True
        Me.lblX2Column.Location = New System.Drawing.Point(5, 274)
        Me.lblX2Column.Name = "lblX2Column"
        Me.lblX2Column.Size = New System.Drawing.Size(65, 13)
        Me.lblX2Column.TabIndex = 503
        Me.lblX2Column.Text = "X2 Column:"
        '
        'lblY2Column
        '
        Me.lblY2Column.AutoSize = True
        Me.lblY2Column.Location = New System.Drawing.Point(5, 301)
        Me.lblY2Column.Name = "lblY2Column"
        Me.lblY2Column.Size = New System.Drawing.Size(64, 13)
        Me.lblY2Column.TabIndex = 504
        Me.lblY2Column.Text = "Y2 Column:"
        '
        'ShapeType
        '
        Me.ShapeType.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ShapeType.AutoCompleteDisplayMember = Nothing
        Me.ShapeType.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.ShapeType.AutoCompleteValueMember = Nothing
        Me.ShapeType.DropDownSizingMode = Telerik.WinControls.UI.SizingMode.UpDownAndRightBottom
        Me.ShapeType.Location = New System.Drawing.Point(127, 142)
        Me.ShapeType.Name = "ShapeType"
        Me.ShapeType.RootElement.UseDefaultDisabledPaint = True
        Me.ShapeType.Size = New System.Drawing.Size(276, 20)
        Me.ShapeType.TabIndex = 5
        '
        'lblShapeType
        '
        Me.lblShapeType.AutoSize = True
        Me.lblShapeType.Location = New System.Drawing.Point(5, 143)
        Me.lblShapeType.Name = "lblShapeType"
        Me.lblShapeType.Size = New System.Drawing.Size(65, 13)
        Me.lblShapeType.TabIndex = 507
        Me.lblShapeType.Text = "ShapeType:"
        '
        'ValueColumn
        '
        Me.ValueColumn.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ValueColumn.AutoCompleteDisplayMember = Nothing
        Me.ValueColumn.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.ValueColumn.AutoCompleteValueMember = Nothing
        Me.ValueColumn.DropDownSizingMode = Telerik.WinControls.UI.SizingMode.UpDownAndRightBottom
        Me.ValueColumn.Location = New System.Drawing.Point(127, 352)
        Me.ValueColumn.Name = "ValueColumn"
        Me.ValueColumn.RootElement.UseDefaultDisabledPaint = True
        Me.ValueColumn.Size = New System.Drawing.Size(276, 20)
        Me.ValueColumn.TabIndex = 11
        '
        'LblValueColumn
        '
        Me.LblValueColumn.AutoSize = True
        Me.LblValueColumn.Location = New System.Drawing.Point(5, 353)
        Me.LblValueColumn.Name = "LblValueColumn"
        Me.LblValueColumn.Size = New System.Drawing.Size(82, 13)
        Me.LblValueColumn.TabIndex = 509
        Me.LblValueColumn.Text = "Value Column:"
        '
        'ValueScale
        '
        Me.ValueScale.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ValueScale.AutoCompleteDisplayMember = Nothing
        Me.ValueScale.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.ValueScale.AutoCompleteValueMember = Nothing
        Me.ValueScale.DropDownSizingMode = Telerik.WinControls.UI.SizingMode.UpDownAndRightBottom
        Me.ValueScale.Location = New System.Drawing.Point(127, 378)
        Me.ValueScale.Name = "ValueScale"
        Me.ValueScale.RootElement.UseDefaultDisabledPaint = True
        Me.ValueScale.Size = New System.Drawing.Size(276, 20)
        Me.ValueScale.TabIndex = 12
        '
        'LblValueScale
        '
        Me.LblValueScale.AutoSize = True
        Me.LblValueScale.Location = New System.Drawing.Point(5, 379)
        Me.LblValueScale.Name = "LblValueScale"
        Me.LblValueScale.Size = New System.Drawing.Size(68, 13)
        Me.LblValueScale.TabIndex = 511
        Me.LblValueScale.Text = "Value Scale:"
        '
        'EpsgColumn
        '
        Me.EpsgColumn.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.EpsgColumn.AutoCompleteDisplayMember = Nothing
        Me.EpsgColumn.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.EpsgColumn.AutoCompleteValueMember = Nothing
        Me.EpsgColumn.DropDownSizingMode = Telerik.WinControls.UI.SizingMode.UpDownAndRightBottom
        Me.EpsgColumn.Location = New System.Drawing.Point(127, 194)
        Me.EpsgColumn.Name = "EpsgColumn"
        Me.EpsgColumn.RootElement.UseDefaultDisabledPaint = True
        Me.EpsgColumn.Size = New System.Drawing.Size(276, 20)
        Me.EpsgColumn.TabIndex = 512
        '
        'lblEpsgColumn
        '
        Me.lblEpsgColumn.AutoSize = True
        Me.lblEpsgColumn.Location = New System.Drawing.Point(5, 195)
        Me.lblEpsgColumn.Name = "lblEpsgColumn"
        Me.lblEpsgColumn.Size = New System.Drawing.Size(105, 13)
        Me.lblEpsgColumn.TabIndex = 513
        Me.lblEpsgColumn.Text = "Projection Column:"
        '
        'MapGroupName
        '
        Me.MapGroupName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.MapGroupName.Location = New System.Drawing.Point(127, 64)
        Me.MapGroupName.Name = "MapGroupName"
        Me.MapGroupName.RootElement.UseDefaultDisabledPaint = True
        Me.MapGroupName.Size = New System.Drawing.Size(276, 20)
        Me.MapGroupName.TabIndex = 515
        '
        'lblMapGroupName
        '
        Me.lblMapGroupName.AutoSize = True
        Me.lblMapGroupName.Location = New System.Drawing.Point(5, 66)
        Me.lblMapGroupName.Name = "lblMapGroupName"
        Me.lblMapGroupName.Size = New System.Drawing.Size(101, 13)
        Me.lblMapGroupName.TabIndex = 516
        Me.lblMapGroupName.Text = "Map Group Name:"
        '
        'lblMapLayerName
        '
        Me.lblMapLayerName.AutoSize = True
        Me.lblMapLayerName.Location = New System.Drawing.Point(5, 118)
        Me.lblMapLayerName.Name = "lblMapLayerName"
        Me.lblMapLayerName.Size = New System.Drawing.Size(94, 13)
        Me.lblMapLayerName.TabIndex = 518
        Me.lblMapLayerName.Text = "Map Layer Name:"
        '
        'MapLayerName
        '
        Me.MapLayerName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.MapLayerName.Location = New System.Drawing.Point(127, 116)
        Me.MapLayerName.Name = "MapLayerName"
        Me.MapLayerName.RootElement.UseDefaultDisabledPaint = True
        Me.MapLayerName.Size = New System.Drawing.Size(276, 20)
        Me.MapLayerName.TabIndex = 517
        '
        'FormAddLayer
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(415, 463)
        Me.Controls.Add(Me.lblMapLayerName)
        Me.Controls.Add(Me.MapLayerName)
        Me.Controls.Add(Me.lblMapGroupName)
        Me.Controls.Add(Me.MapGroupName)
        Me.Controls.Add(Me.EpsgColumn)
        Me.Controls.Add(Me.lblEpsgColumn)
        Me.Controls.Add(Me.ValueScale)
        Me.Controls.Add(Me.LblValueScale)
        Me.Controls.Add(Me.ValueColumn)
        Me.Controls.Add(Me.LblValueColumn)
        Me.Controls.Add(Me.ShapeType)
        Me.Controls.Add(Me.lblShapeType)
        Me.Controls.Add(Me.Y2Column)
        Me.Controls.Add(Me.X2Column)
        Me.Controls.Add(Me.lblX2Column)
        Me.Controls.Add(Me.lblY2Column)
        Me.Controls.Add(Me.LabelColumn)
        Me.Controls.Add(Me.lblLabelColumn)
        Me.Controls.Add(Me.MapLayerList)
        Me.Controls.Add(Me.MapGroupList)
        Me.Controls.Add(Me.lblMapGroupList)
        Me.Controls.Add(Me.lblMapLayerList)
        Me.Controls.Add(Me.MapList)
        Me.Controls.Add(Me.lblMap)
        Me.Controls.Add(Me.bAdd)
        Me.Controls.Add(Me.bExit)
        Me.Controls.Add(Me.WKTColumn)
        Me.Controls.Add(Me.Y1Column)
        Me.Controls.Add(Me.X1Column)
        Me.Controls.Add(Me.EpsgList)
        Me.Controls.Add(Me.lblX1Column)
        Me.Controls.Add(Me.lblEpsgList)
        Me.Controls.Add(Me.lblWKTColumn)
        Me.Controls.Add(Me.lblY1Column)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.IconScaling = Telerik.WinControls.Enumerations.ImageScaling.None
        Me.Name = "FormAddLayer"
        Me.RootElement.ApplyShapeToControl = True
        Me.Text = "FormAddLayer"
        CType(Me.WKTColumn, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Y1Column, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.X1Column, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EpsgList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bAdd, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bExit, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MapList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MapGroupList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MapLayerList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LabelColumn, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Y2Column, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.X2Column, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ShapeType, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ValueColumn, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ValueScale, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.EpsgColumn, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MapGroupName, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MapLayerName, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents WKTColumn As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents Y1Column As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents X1Column As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents EpsgList As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents lblX1Column As System.Windows.Forms.Label
    Friend WithEvents lblEpsgList As System.Windows.Forms.Label
    Friend WithEvents lblWKTColumn As System.Windows.Forms.Label
    Friend WithEvents lblY1Column As System.Windows.Forms.Label
    Friend WithEvents bAdd As Telerik.WinControls.UI.RadButton
    Friend WithEvents bExit As Telerik.WinControls.UI.RadButton
    Friend WithEvents MapList As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents lblMap As System.Windows.Forms.Label
    Friend WithEvents lblMapLayerList As System.Windows.Forms.Label
    Friend WithEvents MapGroupList As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents lblMapGroupList As System.Windows.Forms.Label
    Friend WithEvents MapLayerList As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents LabelColumn As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents lblLabelColumn As System.Windows.Forms.Label
    Friend WithEvents Y2Column As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents X2Column As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents lblX2Column As System.Windows.Forms.Label
    Friend WithEvents lblY2Column As System.Windows.Forms.Label
    Friend WithEvents ShapeType As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents lblShapeType As System.Windows.Forms.Label
    Friend WithEvents ValueColumn As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents LblValueColumn As System.Windows.Forms.Label
    Friend WithEvents ValueScale As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents LblValueScale As System.Windows.Forms.Label
    Friend WithEvents EpsgColumn As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents lblEpsgColumn As System.Windows.Forms.Label
    Friend WithEvents MapGroupName As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents lblMapGroupName As System.Windows.Forms.Label
    Friend WithEvents lblMapLayerName As System.Windows.Forms.Label
    Friend WithEvents MapLayerName As Telerik.WinControls.UI.RadTextBox
End Class
