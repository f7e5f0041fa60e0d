Partial Class FormMBuilder
    Inherits Telerik.WinControls.UI.RadForm

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormMBuilder))
        Dim TableViewDefinition1 As Telerik.WinControls.UI.TableViewDefinition = New Telerik.WinControls.UI.TableViewDefinition()
        Dim CancelToolBarButton9 As devDept.Eyeshot.CancelToolBarButton = New devDept.Eyeshot.CancelToolBarButton("Cancel", devDept.Eyeshot.ToolBarButton.styleType.ToggleButton, True, True)
        Dim ProgressBar9 As devDept.Eyeshot.ProgressBar = New devDept.Eyeshot.ProgressBar(devDept.Eyeshot.ProgressBar.styleType.Circular, 0, "Idle", System.Drawing.Color.Black, System.Drawing.Color.Transparent, System.Drawing.Color.Green, 1.0R, True, CancelToolBarButton9, False, 0.1R, True)
        Dim BackgroundSettings1 As devDept.Graphics.BackgroundSettings = New devDept.Graphics.BackgroundSettings(devDept.Graphics.backgroundStyleType.LinearGradient, System.Drawing.Color.White, System.Drawing.Color.DodgerBlue, System.Drawing.Color.White, 0.75R, Nothing, devDept.Graphics.colorThemeType.Default, 0.33R)
        Dim Camera1 As devDept.Eyeshot.Camera = New devDept.Eyeshot.Camera(New devDept.Geometry.Point3D(0.0R, 0.0R, 50.0R), 600.0R, New devDept.Geometry.Quaternion(0.08682408883346517R, 0.15038373318043533R, 0.492403876506104R, 0.8528685319524434R), devDept.Graphics.projectionType.Perspective, 50.0R, 4.9899998258188125R, False, 0.001R)
        Dim HomeToolBarButton1 As devDept.Eyeshot.HomeToolBarButton = New devDept.Eyeshot.HomeToolBarButton("Home", devDept.Eyeshot.ToolBarButton.styleType.PushButton, True, True)
        Dim MagnifyingGlassToolBarButton1 As devDept.Eyeshot.MagnifyingGlassToolBarButton = New devDept.Eyeshot.MagnifyingGlassToolBarButton("Magnifying Glass", devDept.Eyeshot.ToolBarButton.styleType.ToggleButton, True, True)
        Dim ZoomWindowToolBarButton1 As devDept.Eyeshot.ZoomWindowToolBarButton = New devDept.Eyeshot.ZoomWindowToolBarButton("Zoom Window", devDept.Eyeshot.ToolBarButton.styleType.ToggleButton, True, True)
        Dim ZoomToolBarButton1 As devDept.Eyeshot.ZoomToolBarButton = New devDept.Eyeshot.ZoomToolBarButton("Zoom", devDept.Eyeshot.ToolBarButton.styleType.ToggleButton, True, True)
        Dim PanToolBarButton1 As devDept.Eyeshot.PanToolBarButton = New devDept.Eyeshot.PanToolBarButton("Pan", devDept.Eyeshot.ToolBarButton.styleType.ToggleButton, True, True)
        Dim RotateToolBarButton1 As devDept.Eyeshot.RotateToolBarButton = New devDept.Eyeshot.RotateToolBarButton("Rotate", devDept.Eyeshot.ToolBarButton.styleType.ToggleButton, True, True)
        Dim ZoomFitToolBarButton1 As devDept.Eyeshot.ZoomFitToolBarButton = New devDept.Eyeshot.ZoomFitToolBarButton("Zoom Fit", devDept.Eyeshot.ToolBarButton.styleType.PushButton, True, True)
        Dim ToolBar1 As devDept.Eyeshot.ToolBar = New devDept.Eyeshot.ToolBar(devDept.Eyeshot.ToolBar.positionType.TopRight, True, New devDept.Eyeshot.ToolBarButton() {HomeToolBarButton1, MagnifyingGlassToolBarButton1, ZoomWindowToolBarButton1, ZoomToolBarButton1, PanToolBarButton1, RotateToolBarButton1, ZoomFitToolBarButton1})
        Dim Grid1 As devDept.Eyeshot.Grid = New devDept.Eyeshot.Grid(CType(New devDept.Geometry.Point3D(-100.0R, -100.0R, 0.0R), devDept.Geometry.Point2D), CType(New devDept.Geometry.Point3D(100.0R, 100.0R, 0.0R), devDept.Geometry.Point2D), 10.0R, New devDept.Geometry.Plane(New devDept.Geometry.Point3D(0.0R, 0.0R, 0.0R), New devDept.Geometry.Vector3D(0.0R, 0.0R, 1.0R)), System.Drawing.Color.FromArgb(CType(CType(63, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(127, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(127, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer)), False, True, False, False, 10, 100, 10, System.Drawing.Color.FromArgb(CType(CType(127, Byte), Integer), CType(CType(90, Byte), Integer), CType(CType(90, Byte), Integer), CType(CType(90, Byte), Integer)), System.Drawing.Color.Transparent, False, System.Drawing.Color.FromArgb(CType(CType(12, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(255, Byte), Integer)))
        Dim RotateSettings1 As devDept.Eyeshot.RotateSettings = New devDept.Eyeshot.RotateSettings(New devDept.Eyeshot.MouseButton(devDept.Eyeshot.mouseButtonsZPR.Middle, devDept.Eyeshot.modifierKeys.None), 10.0R, True, 1.0R, devDept.Eyeshot.rotationType.Trackball, devDept.Eyeshot.rotationCenterType.CursorLocation, New devDept.Geometry.Point3D(0.0R, 0.0R, 0.0R), False)
        Dim ZoomSettings1 As devDept.Eyeshot.ZoomSettings = New devDept.Eyeshot.ZoomSettings(New devDept.Eyeshot.MouseButton(devDept.Eyeshot.mouseButtonsZPR.Middle, devDept.Eyeshot.modifierKeys.Shift), 25, True, devDept.Eyeshot.zoomStyleType.AtCursorLocation, False, 1.0R, System.Drawing.Color.Empty, devDept.Eyeshot.Camera.perspectiveFitType.Accurate, False, 10, True)
        Dim PanSettings1 As devDept.Eyeshot.PanSettings = New devDept.Eyeshot.PanSettings(New devDept.Eyeshot.MouseButton(devDept.Eyeshot.mouseButtonsZPR.Middle, devDept.Eyeshot.modifierKeys.Ctrl), 25, True)
        Dim NavigationSettings1 As devDept.Eyeshot.NavigationSettings = New devDept.Eyeshot.NavigationSettings(devDept.Eyeshot.Camera.navigationType.Examine, New devDept.Eyeshot.MouseButton(devDept.Eyeshot.mouseButtonsZPR.Left, devDept.Eyeshot.modifierKeys.None), New devDept.Geometry.Point3D(-1000.0R, -1000.0R, -1000.0R), New devDept.Geometry.Point3D(1000.0R, 1000.0R, 1000.0R), 8.0R, 50.0R, 50.0R)
        Dim SavedViewsManager1 As devDept.Eyeshot.Viewport.SavedViewsManager = New devDept.Eyeshot.Viewport.SavedViewsManager(8)
        Dim Viewport1 As devDept.Eyeshot.Viewport = New devDept.Eyeshot.Viewport(New System.Drawing.Point(0, 0), New System.Drawing.Size(636, 499), BackgroundSettings1, Camera1, New devDept.Eyeshot.ToolBar() {ToolBar1}, devDept.Eyeshot.displayType.Rendered, True, False, False, False, New devDept.Eyeshot.Grid() {Grid1}, False, RotateSettings1, ZoomSettings1, PanSettings1, NavigationSettings1, SavedViewsManager1, devDept.Eyeshot.viewType.Trimetric)
        Dim CoordinateSystemIcon1 As devDept.Eyeshot.CoordinateSystemIcon = New devDept.Eyeshot.CoordinateSystemIcon(System.Drawing.Color.Black, System.Drawing.Color.FromArgb(CType(CType(80, Byte), Integer), CType(CType(80, Byte), Integer), CType(CType(80, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(80, Byte), Integer), CType(CType(80, Byte), Integer), CType(CType(80, Byte), Integer)), System.Drawing.Color.OrangeRed, "Origin", "X", "Y", "Z", True, devDept.Eyeshot.coordinateSystemPositionType.BottomLeft, 37, False)
        Dim OriginSymbol1 As devDept.Eyeshot.OriginSymbol = New devDept.Eyeshot.OriginSymbol(10, devDept.Eyeshot.originSymbolStyleType.Ball, System.Drawing.Color.Black, System.Drawing.Color.Red, System.Drawing.Color.Green, System.Drawing.Color.Blue, "Origin", "X", "Y", "Z", True, Nothing, False)
        Dim ViewCubeIcon1 As devDept.Eyeshot.ViewCubeIcon = New devDept.Eyeshot.ViewCubeIcon(devDept.Eyeshot.coordinateSystemPositionType.TopRight, True, System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(20, Byte), Integer), CType(CType(147, Byte), Integer)), True, "FRONT", "BACK", "LEFT", "RIGHT", "TOP", "BOTTOM", System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(77, Byte), Integer), CType(CType(77, Byte), Integer), CType(CType(77, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(77, Byte), Integer), CType(CType(77, Byte), Integer), CType(CType(77, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(77, Byte), Integer), CType(CType(77, Byte), Integer), CType(CType(77, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(77, Byte), Integer), CType(CType(77, Byte), Integer), CType(CType(77, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(77, Byte), Integer), CType(CType(77, Byte), Integer), CType(CType(77, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(77, Byte), Integer), CType(CType(77, Byte), Integer), CType(CType(77, Byte), Integer)), "S"c, "N"c, "W"c, "E"c, True, System.Drawing.Color.White, System.Drawing.Color.Black, 120, True, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, False)
        Me.RadDock = New Telerik.WinControls.UI.Docking.RadDock()
        Me.LayerWindow = New Telerik.WinControls.UI.Docking.ToolWindow()
        Me.LayerSearchBox = New Telerik.WinControls.UI.RadTextBox()
        Me.LayerTreeView = New Telerik.WinControls.UI.RadTreeView()
        Me.ToolTabStrip4 = New Telerik.WinControls.UI.Docking.ToolTabStrip()
        Me.DesignTreeWindow = New Telerik.WinControls.UI.Docking.ToolWindow()
        Me.DesignSearchBox = New Telerik.WinControls.UI.RadTextBox()
        Me.DesignTreeView = New Telerik.WinControls.UI.RadTreeView()
        Me.DesignTreeViewContextMenu = New Telerik.WinControls.UI.RadContextMenu(Me.components)
        Me.DesignTreeAddItemMenuItem = New Telerik.WinControls.UI.RadMenuItem()
        Me.DesignTreeCopyItemMenuItem = New Telerik.WinControls.UI.RadMenuItem()
        Me.DesignTreeDeleteItemMenuItem = New Telerik.WinControls.UI.RadMenuItem()
        Me.SeparatorItem1 = New Telerik.WinControls.UI.RadMenuSeparatorItem()
        Me.DesignTreeLoadItemMenuItem = New Telerik.WinControls.UI.RadMenuItem()
        Me.ToolTabStrip2 = New Telerik.WinControls.UI.Docking.ToolTabStrip()
        Me.DataListWindow = New Telerik.WinControls.UI.Docking.ToolWindow()
        Me.RadGridData = New Telerik.WinControls.UI.RadGridView()
        Me.ModelWindow = New Telerik.WinControls.UI.Docking.ToolWindow()
        Me.ViewportLayout1 = New MBuilderUtilities.xModel()
        Me.ParameterWindow = New Telerik.WinControls.UI.Docking.ToolWindow()
        Me.RadSplitContainer1 = New Telerik.WinControls.UI.RadSplitContainer()
        Me.ToolTabStrip3 = New Telerik.WinControls.UI.Docking.ToolTabStrip()
        Me.DetailWindow = New Telerik.WinControls.UI.Docking.ToolWindow()
        Me.PropertyGrid = New Telerik.WinControls.UI.RadPropertyGrid()
        Me.MaterialWindow = New Telerik.WinControls.UI.Docking.ToolWindow()
        Me.ListView = New Telerik.WinControls.UI.RadListView()
        Me.ToolTabStrip1 = New Telerik.WinControls.UI.Docking.ToolTabStrip()
        Me.EditorWindow = New Telerik.WinControls.UI.Docking.ToolWindow()
        Me.RadTextBox = New Telerik.WinControls.UI.RadTextBox()
        Me.DocumentContainer2 = New Telerik.WinControls.UI.Docking.DocumentContainer()
        Me.ModelMenuStrip = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ModelViewMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DataViewMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DesignViewMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator8 = New System.Windows.Forms.ToolStripSeparator()
        Me.ZoomMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ZoomWindowMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ZoomSelectedMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ZoomInMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.PanMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RotateMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Rotate30MenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FitMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator10 = New System.Windows.Forms.ToolStripSeparator()
        Me.SelectMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.InfoMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CenterMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.ProjectionMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PerspectiveMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ParallelMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RenderMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RenderedMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FlatMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OpenFileDialog = New System.Windows.Forms.OpenFileDialog()
        Me.SaveFileDialog = New System.Windows.Forms.SaveFileDialog()
        Me.ToolTabStrip6 = New Telerik.WinControls.UI.Docking.ToolTabStrip()
        CType(Me.RadDock, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.RadDock.SuspendLayout()
        Me.LayerWindow.SuspendLayout()
        CType(Me.LayerSearchBox, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LayerTreeView, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ToolTabStrip4, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolTabStrip4.SuspendLayout()
        Me.DesignTreeWindow.SuspendLayout()
        CType(Me.DesignSearchBox, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DesignTreeView, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ToolTabStrip2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolTabStrip2.SuspendLayout()
        Me.DataListWindow.SuspendLayout()
        CType(Me.RadGridData, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RadGridData.MasterTemplate, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ModelWindow.SuspendLayout()
        CType(Me.ViewportLayout1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RadSplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.RadSplitContainer1.SuspendLayout()
        CType(Me.ToolTabStrip3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolTabStrip3.SuspendLayout()
        Me.DetailWindow.SuspendLayout()
        CType(Me.PropertyGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.MaterialWindow.SuspendLayout()
        CType(Me.ListView, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ToolTabStrip1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolTabStrip1.SuspendLayout()
        Me.EditorWindow.SuspendLayout()
        CType(Me.RadTextBox, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DocumentContainer2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ModelMenuStrip.SuspendLayout()
        CType(Me.ToolTabStrip6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'RadDock
        '
        Me.RadDock.ActiveWindow = Me.DataListWindow
        Me.RadDock.Controls.Add(Me.ToolTabStrip4)
        Me.RadDock.Controls.Add(Me.ToolTabStrip2)
        Me.RadDock.Controls.Add(Me.RadSplitContainer1)
        Me.RadDock.Controls.Add(Me.DocumentContainer2)
        Me.RadDock.Dock = System.Windows.Forms.DockStyle.Fill
        Me.RadDock.IsCleanUpTarget = True
        Me.RadDock.Location = New System.Drawing.Point(0, 0)
        Me.RadDock.MainDocumentContainer = Me.DocumentContainer2
        Me.RadDock.MainDocumentContainerVisible = False
        Me.RadDock.Name = "RadDock"
        Me.RadDock.Padding = New System.Windows.Forms.Padding(1)
        Me.RadDock.RootElement.MinSize = New System.Drawing.Size(0, 0)
        Me.RadDock.Size = New System.Drawing.Size(1120, 551)
        Me.RadDock.TabIndex = 1
        Me.RadDock.TabStop = False
        '
        'LayerWindow
        '
        Me.LayerWindow.Caption = Nothing
        Me.LayerWindow.Controls.Add(Me.LayerSearchBox)
        Me.LayerWindow.Controls.Add(Me.LayerTreeView)
        Me.LayerWindow.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LayerWindow.Location = New System.Drawing.Point(1, 24)
        Me.LayerWindow.Name = "LayerWindow"
        Me.LayerWindow.PreviousDockState = Telerik.WinControls.UI.Docking.DockState.Docked
        Me.LayerWindow.Size = New System.Drawing.Size(227, 499)
        Me.LayerWindow.Text = "Layers"
        '
        'LayerSearchBox
        '
        Me.LayerSearchBox.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LayerSearchBox.Location = New System.Drawing.Point(0, 0)
        Me.LayerSearchBox.Name = "LayerSearchBox"
        Me.LayerSearchBox.NullText = "Type here to filter"
        Me.LayerSearchBox.Size = New System.Drawing.Size(227, 20)
        Me.LayerSearchBox.TabIndex = 4
        Me.LayerSearchBox.TabStop = False
        '
        'LayerTreeView
        '
        Me.LayerTreeView.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LayerTreeView.Cursor = System.Windows.Forms.Cursors.Hand
        Me.LayerTreeView.Location = New System.Drawing.Point(0, 20)
        Me.LayerTreeView.Name = "LayerTreeView"
        Me.LayerTreeView.Size = New System.Drawing.Size(227, 479)
        Me.LayerTreeView.SpacingBetweenNodes = -1
        Me.LayerTreeView.TabIndex = 0
        '
        'ToolTabStrip4
        '
        Me.ToolTabStrip4.CanUpdateChildIndex = True
        Me.ToolTabStrip4.Controls.Add(Me.DesignTreeWindow)
        Me.ToolTabStrip4.Controls.Add(Me.LayerWindow)
        Me.ToolTabStrip4.Location = New System.Drawing.Point(1, 1)
        Me.ToolTabStrip4.Name = "ToolTabStrip4"
        '
        '
        '
        Me.ToolTabStrip4.RootElement.MaxSize = New System.Drawing.Size(400, 0)
        Me.ToolTabStrip4.RootElement.MinSize = New System.Drawing.Size(0, 0)
        Me.ToolTabStrip4.SelectedIndex = 1
        Me.ToolTabStrip4.Size = New System.Drawing.Size(229, 549)
        CType(Me.ToolTabStrip4.SizeInfo, Telerik.WinControls.UI.Docking.SplitPanelSizeInfo).AbsoluteSize = New System.Drawing.Size(200, 437)
        CType(Me.ToolTabStrip4.SizeInfo, Telerik.WinControls.UI.Docking.SplitPanelSizeInfo).AutoSizeScale = New System.Drawing.SizeF(-0.1272578!, 0.0!)
        CType(Me.ToolTabStrip4.SizeInfo, Telerik.WinControls.UI.Docking.SplitPanelSizeInfo).MaximumSize = New System.Drawing.Size(400, 0)
        CType(Me.ToolTabStrip4.SizeInfo, Telerik.WinControls.UI.Docking.SplitPanelSizeInfo).SplitterCorrection = New System.Drawing.Size(-127, 237)
        Me.ToolTabStrip4.TabIndex = 10
        Me.ToolTabStrip4.TabStop = False
        '
        'DesignTreeWindow
        '
        Me.DesignTreeWindow.Caption = Nothing
        Me.DesignTreeWindow.Controls.Add(Me.DesignSearchBox)
        Me.DesignTreeWindow.Controls.Add(Me.DesignTreeView)
        Me.DesignTreeWindow.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DesignTreeWindow.Location = New System.Drawing.Point(1, 24)
        Me.DesignTreeWindow.Name = "DesignTreeWindow"
        Me.DesignTreeWindow.PreviousDockState = Telerik.WinControls.UI.Docking.DockState.Docked
        Me.DesignTreeWindow.Size = New System.Drawing.Size(227, 523)
        Me.DesignTreeWindow.Text = "Design"
        '
        'DesignSearchBox
        '
        Me.DesignSearchBox.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DesignSearchBox.Location = New System.Drawing.Point(0, 0)
        Me.DesignSearchBox.Name = "DesignSearchBox"
        Me.DesignSearchBox.NullText = "Type here to filter"
        Me.DesignSearchBox.Size = New System.Drawing.Size(227, 0)
        Me.DesignSearchBox.TabIndex = 3
        Me.DesignSearchBox.TabStop = False
        '
        'DesignTreeView
        '
        Me.DesignTreeView.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DesignTreeView.Cursor = System.Windows.Forms.Cursors.Hand
        Me.DesignTreeView.Location = New System.Drawing.Point(0, 20)
        Me.DesignTreeView.Name = "DesignTreeView"
        Me.DesignTreeView.RadContextMenu = Me.DesignTreeViewContextMenu
        Me.DesignTreeView.Size = New System.Drawing.Size(227, 503)
        Me.DesignTreeView.SpacingBetweenNodes = -1
        Me.DesignTreeView.TabIndex = 0
        '
        'DesignTreeViewContextMenu
        '
        Me.DesignTreeViewContextMenu.Items.AddRange(New Telerik.WinControls.RadItem() {Me.DesignTreeAddItemMenuItem, Me.DesignTreeCopyItemMenuItem, Me.DesignTreeDeleteItemMenuItem, Me.SeparatorItem1, Me.DesignTreeLoadItemMenuItem})
        '
        'DesignTreeAddItemMenuItem
        '
        Me.DesignTreeAddItemMenuItem.Image = CType(resources.GetObject("DesignTreeAddItemMenuItem.Image"), System.Drawing.Image)
        Me.DesignTreeAddItemMenuItem.Name = "DesignTreeAddItemMenuItem"
        Me.DesignTreeAddItemMenuItem.Text = "Add Item"
        '
        'DesignTreeCopyItemMenuItem
        '
        Me.DesignTreeCopyItemMenuItem.Image = CType(resources.GetObject("DesignTreeCopyItemMenuItem.Image"), System.Drawing.Image)
        Me.DesignTreeCopyItemMenuItem.Name = "DesignTreeCopyItemMenuItem"
        Me.DesignTreeCopyItemMenuItem.Text = "Copy Item"
        '
        'DesignTreeDeleteItemMenuItem
        '
        Me.DesignTreeDeleteItemMenuItem.Image = CType(resources.GetObject("DesignTreeDeleteItemMenuItem.Image"), System.Drawing.Image)
        Me.DesignTreeDeleteItemMenuItem.Name = "DesignTreeDeleteItemMenuItem"
        Me.DesignTreeDeleteItemMenuItem.Text = "Delete Item"
        '
        'SeparatorItem1
        '
        Me.SeparatorItem1.Name = "SeparatorItem1"
        Me.SeparatorItem1.Text = "RadMenuSeparatorItem1"
        Me.SeparatorItem1.TextAlignment = System.Drawing.ContentAlignment.MiddleLeft
        '
        'DesignTreeLoadItemMenuItem
        '
        Me.DesignTreeLoadItemMenuItem.Image = CType(resources.GetObject("DesignTreeLoadItemMenuItem.Image"), System.Drawing.Image)
        Me.DesignTreeLoadItemMenuItem.Name = "DesignTreeLoadItemMenuItem"
        Me.DesignTreeLoadItemMenuItem.Text = "Load Item"
        '
        'ToolTabStrip2
        '
        Me.ToolTabStrip2.CanUpdateChildIndex = True
        Me.ToolTabStrip2.Controls.Add(Me.DataListWindow)
        Me.ToolTabStrip2.Controls.Add(Me.ModelWindow)
        Me.ToolTabStrip2.Controls.Add(Me.ParameterWindow)
        Me.ToolTabStrip2.Location = New System.Drawing.Point(234, 1)
        Me.ToolTabStrip2.Name = "ToolTabStrip2"
        '
        '
        '
        Me.ToolTabStrip2.RootElement.MinSize = New System.Drawing.Size(0, 0)
        Me.ToolTabStrip2.SelectedIndex = 0
        Me.ToolTabStrip2.Size = New System.Drawing.Size(638, 549)
        CType(Me.ToolTabStrip2.SizeInfo, Telerik.WinControls.UI.Docking.SplitPanelSizeInfo).AutoSizeScale = New System.Drawing.SizeF(0.2413793!, 0.0!)
        CType(Me.ToolTabStrip2.SizeInfo, Telerik.WinControls.UI.Docking.SplitPanelSizeInfo).SplitterCorrection = New System.Drawing.Size(254, 0)
        Me.ToolTabStrip2.TabIndex = 11
        Me.ToolTabStrip2.TabStop = False
        '
        'DataListWindow
        '
        Me.DataListWindow.Caption = Nothing
        Me.DataListWindow.Controls.Add(Me.RadGridData)
        Me.DataListWindow.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DataListWindow.Location = New System.Drawing.Point(1, 24)
        Me.DataListWindow.Name = "DataListWindow"
        Me.DataListWindow.PreviousDockState = Telerik.WinControls.UI.Docking.DockState.Docked
        Me.DataListWindow.Size = New System.Drawing.Size(636, 499)
        Me.DataListWindow.Text = "Data"
        '
        'RadGridData
        '
        Me.RadGridData.Dock = System.Windows.Forms.DockStyle.Fill
        Me.RadGridData.Location = New System.Drawing.Point(0, 0)
        Me.RadGridData.MasterTemplate.AllowColumnReorder = False
        Me.RadGridData.MasterTemplate.MultiSelect = True
        Me.RadGridData.MasterTemplate.ViewDefinition = TableViewDefinition1
        Me.RadGridData.Name = "RadGridData"
        Me.RadGridData.Size = New System.Drawing.Size(636, 499)
        Me.RadGridData.TabIndex = 3
        '
        'ModelWindow
        '
        Me.ModelWindow.Caption = Nothing
        Me.ModelWindow.Controls.Add(Me.ViewportLayout1)
        Me.ModelWindow.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ModelWindow.Location = New System.Drawing.Point(1, 24)
        Me.ModelWindow.Name = "ModelWindow"
        Me.ModelWindow.PreviousDockState = Telerik.WinControls.UI.Docking.DockState.Docked
        Me.ModelWindow.Size = New System.Drawing.Size(636, 499)
        Me.ModelWindow.Text = "Model"
        '
        'ViewportLayout1
        '
        Me.ViewportLayout1.Cursor = System.Windows.Forms.Cursors.Default
        Me.ViewportLayout1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ViewportLayout1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ViewportLayout1.Location = New System.Drawing.Point(0, 0)
        Me.ViewportLayout1.Name = "ViewportLayout1"
        Me.ViewportLayout1.ProgressBar = ProgressBar9
        Me.ViewportLayout1.Size = New System.Drawing.Size(636, 499)
        Me.ViewportLayout1.TabIndex = 0
        Me.ViewportLayout1.Text = "ViewportLayout1"
        '
        'Viewport1
        '
        CoordinateSystemIcon1.LabelFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Viewport1.CoordinateSystemIcon = CoordinateSystemIcon1
        Viewport1.Legends = New devDept.Eyeshot.Legend() {}
        OriginSymbol1.LabelFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Viewport1.OriginSymbol = OriginSymbol1
        ViewCubeIcon1.Font = Nothing
        ViewCubeIcon1.InitialRotation = New devDept.Geometry.Quaternion(0.0R, 0.0R, 0.0R, 1.0R)
        Viewport1.ViewCubeIcon = ViewCubeIcon1
        Me.ViewportLayout1.Viewports.Add(Viewport1)
        '
        'ParameterWindow
        '
        Me.ParameterWindow.Caption = Nothing
        Me.ParameterWindow.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ParameterWindow.Location = New System.Drawing.Point(1, 24)
        Me.ParameterWindow.Name = "ParameterWindow"
        Me.ParameterWindow.PreviousDockState = Telerik.WinControls.UI.Docking.DockState.Docked
        Me.ParameterWindow.Size = New System.Drawing.Size(636, 499)
        Me.ParameterWindow.Text = "Parameters"
        Me.ParameterWindow.ToolCaptionButtons = Telerik.WinControls.UI.Docking.ToolStripCaptionButtons.AutoHide
        '
        'RadSplitContainer1
        '
        Me.RadSplitContainer1.Controls.Add(Me.ToolTabStrip3)
        Me.RadSplitContainer1.Controls.Add(Me.ToolTabStrip1)
        Me.RadSplitContainer1.IsCleanUpTarget = True
        Me.RadSplitContainer1.Location = New System.Drawing.Point(876, 1)
        Me.RadSplitContainer1.Name = "RadSplitContainer1"
        Me.RadSplitContainer1.Orientation = System.Windows.Forms.Orientation.Horizontal
        Me.RadSplitContainer1.Padding = New System.Windows.Forms.Padding(5)
        Me.RadSplitContainer1.RootElement.MaxSize = New System.Drawing.Size(0, 0)
        Me.RadSplitContainer1.RootElement.MinSize = New System.Drawing.Size(0, 0)
        Me.RadSplitContainer1.Size = New System.Drawing.Size(243, 549)
        CType(Me.RadSplitContainer1.SizeInfo, Telerik.WinControls.UI.Docking.SplitPanelSizeInfo).AutoSizeScale = New System.Drawing.SizeF(-0.1141215!, 0.2074074!)
        CType(Me.RadSplitContainer1.SizeInfo, Telerik.WinControls.UI.Docking.SplitPanelSizeInfo).SplitterCorrection = New System.Drawing.Size(-50, 112)
        Me.RadSplitContainer1.TabIndex = 15
        Me.RadSplitContainer1.TabStop = False
        '
        'ToolTabStrip3
        '
        Me.ToolTabStrip3.CanUpdateChildIndex = True
        Me.ToolTabStrip3.Controls.Add(Me.DetailWindow)
        Me.ToolTabStrip3.Controls.Add(Me.MaterialWindow)
        Me.ToolTabStrip3.Location = New System.Drawing.Point(0, 0)
        Me.ToolTabStrip3.Name = "ToolTabStrip3"
        '
        '
        '
        Me.ToolTabStrip3.RootElement.MinSize = New System.Drawing.Size(0, 0)
        Me.ToolTabStrip3.SelectedIndex = 0
        Me.ToolTabStrip3.Size = New System.Drawing.Size(243, 426)
        CType(Me.ToolTabStrip3.SizeInfo, Telerik.WinControls.UI.Docking.SplitPanelSizeInfo).AutoSizeScale = New System.Drawing.SizeF(-0.04346266!, 0.2819225!)
        CType(Me.ToolTabStrip3.SizeInfo, Telerik.WinControls.UI.Docking.SplitPanelSizeInfo).SplitterCorrection = New System.Drawing.Size(36, 164)
        Me.ToolTabStrip3.TabIndex = 13
        Me.ToolTabStrip3.TabStop = False
        '
        'DetailWindow
        '
        Me.DetailWindow.Caption = Nothing
        Me.DetailWindow.Controls.Add(Me.PropertyGrid)
        Me.DetailWindow.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DetailWindow.Location = New System.Drawing.Point(1, 24)
        Me.DetailWindow.Name = "DetailWindow"
        Me.DetailWindow.PreviousDockState = Telerik.WinControls.UI.Docking.DockState.Docked
        Me.DetailWindow.Size = New System.Drawing.Size(241, 376)
        Me.DetailWindow.Text = "Details"
        '
        'PropertyGrid
        '
        Me.PropertyGrid.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PropertyGrid.HelpBarHeight = 40.0!
        Me.PropertyGrid.Location = New System.Drawing.Point(0, 0)
        Me.PropertyGrid.Name = "PropertyGrid"
        Me.PropertyGrid.Size = New System.Drawing.Size(241, 376)
        Me.PropertyGrid.TabIndex = 0
        '
        'MaterialWindow
        '
        Me.MaterialWindow.Caption = Nothing
        Me.MaterialWindow.Controls.Add(Me.ListView)
        Me.MaterialWindow.DocumentButtons = Telerik.WinControls.UI.Docking.DocumentStripButtons.SystemMenu
        Me.MaterialWindow.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MaterialWindow.Location = New System.Drawing.Point(1, 24)
        Me.MaterialWindow.Name = "MaterialWindow"
        Me.MaterialWindow.PreviousDockState = Telerik.WinControls.UI.Docking.DockState.Docked
        Me.MaterialWindow.Size = New System.Drawing.Size(241, 376)
        Me.MaterialWindow.Text = "Materials"
        Me.MaterialWindow.ToolCaptionButtons = Telerik.WinControls.UI.Docking.ToolStripCaptionButtons.AutoHide
        '
        'ListView
        '
        Me.ListView.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ListView.Location = New System.Drawing.Point(0, 0)
        Me.ListView.Name = "ListView"
        Me.ListView.Size = New System.Drawing.Size(241, 376)
        Me.ListView.TabIndex = 1
        '
        'ToolTabStrip1
        '
        Me.ToolTabStrip1.CanUpdateChildIndex = True
        Me.ToolTabStrip1.Controls.Add(Me.EditorWindow)
        Me.ToolTabStrip1.Location = New System.Drawing.Point(0, 430)
        Me.ToolTabStrip1.Name = "ToolTabStrip1"
        '
        '
        '
        Me.ToolTabStrip1.RootElement.MinSize = New System.Drawing.Size(0, 0)
        Me.ToolTabStrip1.SelectedIndex = 0
        Me.ToolTabStrip1.Size = New System.Drawing.Size(243, 119)
        CType(Me.ToolTabStrip1.SizeInfo, Telerik.WinControls.UI.Docking.SplitPanelSizeInfo).AutoSizeScale = New System.Drawing.SizeF(-0.04346266!, -0.2819225!)
        CType(Me.ToolTabStrip1.SizeInfo, Telerik.WinControls.UI.Docking.SplitPanelSizeInfo).SplitterCorrection = New System.Drawing.Size(36, 60)
        Me.ToolTabStrip1.TabIndex = 14
        Me.ToolTabStrip1.TabStop = False
        '
        'EditorWindow
        '
        Me.EditorWindow.Caption = Nothing
        Me.EditorWindow.Controls.Add(Me.RadTextBox)
        Me.EditorWindow.DocumentButtons = Telerik.WinControls.UI.Docking.DocumentStripButtons.SystemMenu
        Me.EditorWindow.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.EditorWindow.Location = New System.Drawing.Point(1, 22)
        Me.EditorWindow.Name = "EditorWindow"
        Me.EditorWindow.PreviousDockState = Telerik.WinControls.UI.Docking.DockState.Docked
        Me.EditorWindow.Size = New System.Drawing.Size(241, 95)
        Me.EditorWindow.Text = "Editor"
        Me.EditorWindow.ToolCaptionButtons = Telerik.WinControls.UI.Docking.ToolStripCaptionButtons.AutoHide
        '
        'RadTextBox
        '
        Me.RadTextBox.AutoSize = False
        Me.RadTextBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.RadTextBox.ForeColor = System.Drawing.Color.Black
        Me.RadTextBox.Location = New System.Drawing.Point(0, 0)
        Me.RadTextBox.Multiline = True
        Me.RadTextBox.Name = "RadTextBox"
        Me.RadTextBox.NullText = "Type here..."
        Me.RadTextBox.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.RadTextBox.Size = New System.Drawing.Size(241, 95)
        Me.RadTextBox.TabIndex = 2
        Me.RadTextBox.TabStop = False
        '
        'DocumentContainer2
        '
        Me.DocumentContainer2.Collapsed = True
        Me.DocumentContainer2.Name = "DocumentContainer2"
        Me.DocumentContainer2.RootElement.MinSize = New System.Drawing.Size(0, 0)
        Me.DocumentContainer2.SizeInfo.SizeMode = Telerik.WinControls.UI.Docking.SplitPanelSizeMode.Fill
        Me.DocumentContainer2.TabIndex = 14
        '
        'ModelMenuStrip
        '
        Me.ModelMenuStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ModelViewMenuItem, Me.DataViewMenuItem, Me.DesignViewMenuItem, Me.ToolStripSeparator8, Me.ZoomMenuItem, Me.ToolStripSeparator2, Me.PanMenuItem, Me.RotateMenuItem, Me.Rotate30MenuItem, Me.FitMenuItem, Me.ToolStripSeparator10, Me.SelectMenuItem, Me.InfoMenuItem, Me.CenterMenuItem, Me.ToolStripSeparator1, Me.ProjectionMenuItem, Me.RenderMenuItem})
        Me.ModelMenuStrip.Name = "ContextMenuStrip"
        Me.ModelMenuStrip.Size = New System.Drawing.Size(159, 314)
        '
        'ModelViewMenuItem
        '
        Me.ModelViewMenuItem.Image = CType(resources.GetObject("ModelViewMenuItem.Image"), System.Drawing.Image)
        Me.ModelViewMenuItem.Name = "ModelViewMenuItem"
        Me.ModelViewMenuItem.Size = New System.Drawing.Size(158, 22)
        Me.ModelViewMenuItem.Text = "Model View"
        '
        'DataViewMenuItem
        '
        Me.DataViewMenuItem.Image = CType(resources.GetObject("DataViewMenuItem.Image"), System.Drawing.Image)
        Me.DataViewMenuItem.Name = "DataViewMenuItem"
        Me.DataViewMenuItem.Size = New System.Drawing.Size(158, 22)
        Me.DataViewMenuItem.Text = "Data View"
        '
        'DesignViewMenuItem
        '
        Me.DesignViewMenuItem.Image = CType(resources.GetObject("DesignViewMenuItem.Image"), System.Drawing.Image)
        Me.DesignViewMenuItem.Name = "DesignViewMenuItem"
        Me.DesignViewMenuItem.Size = New System.Drawing.Size(158, 22)
        Me.DesignViewMenuItem.Text = "Design View"
        '
        'ToolStripSeparator8
        '
        Me.ToolStripSeparator8.Name = "ToolStripSeparator8"
        Me.ToolStripSeparator8.Size = New System.Drawing.Size(155, 6)
        '
        'ZoomMenuItem
        '
        Me.ZoomMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ZoomWindowMenuItem, Me.ZoomSelectedMenuItem, Me.ZoomInMenuItem})
        Me.ZoomMenuItem.Name = "ZoomMenuItem"
        Me.ZoomMenuItem.Size = New System.Drawing.Size(158, 22)
        Me.ZoomMenuItem.Text = "Zoom"
        '
        'ZoomWindowMenuItem
        '
        Me.ZoomWindowMenuItem.Image = CType(resources.GetObject("ZoomWindowMenuItem.Image"), System.Drawing.Image)
        Me.ZoomWindowMenuItem.Name = "ZoomWindowMenuItem"
        Me.ZoomWindowMenuItem.Size = New System.Drawing.Size(153, 22)
        Me.ZoomWindowMenuItem.Text = "Zoom Window"
        '
        'ZoomSelectedMenuItem
        '
        Me.ZoomSelectedMenuItem.Image = CType(resources.GetObject("ZoomSelectedMenuItem.Image"), System.Drawing.Image)
        Me.ZoomSelectedMenuItem.Name = "ZoomSelectedMenuItem"
        Me.ZoomSelectedMenuItem.Size = New System.Drawing.Size(153, 22)
        Me.ZoomSelectedMenuItem.Text = "Zoom Selected"
        Me.ZoomSelectedMenuItem.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ZoomInMenuItem
        '
        Me.ZoomInMenuItem.Image = CType(resources.GetObject("ZoomInMenuItem.Image"), System.Drawing.Image)
        Me.ZoomInMenuItem.Name = "ZoomInMenuItem"
        Me.ZoomInMenuItem.Size = New System.Drawing.Size(153, 22)
        Me.ZoomInMenuItem.Text = "Zoom"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(155, 6)
        '
        'PanMenuItem
        '
        Me.PanMenuItem.Image = CType(resources.GetObject("PanMenuItem.Image"), System.Drawing.Image)
        Me.PanMenuItem.Name = "PanMenuItem"
        Me.PanMenuItem.Size = New System.Drawing.Size(158, 22)
        Me.PanMenuItem.Text = "Pan"
        '
        'RotateMenuItem
        '
        Me.RotateMenuItem.Image = CType(resources.GetObject("RotateMenuItem.Image"), System.Drawing.Image)
        Me.RotateMenuItem.Name = "RotateMenuItem"
        Me.RotateMenuItem.Size = New System.Drawing.Size(158, 22)
        Me.RotateMenuItem.Text = "Rotate Dynamic"
        '
        'Rotate30MenuItem
        '
        Me.Rotate30MenuItem.Name = "Rotate30MenuItem"
        Me.Rotate30MenuItem.Size = New System.Drawing.Size(158, 22)
        Me.Rotate30MenuItem.Text = "Rotate 30"
        Me.Rotate30MenuItem.Visible = False
        '
        'FitMenuItem
        '
        Me.FitMenuItem.Image = CType(resources.GetObject("FitMenuItem.Image"), System.Drawing.Image)
        Me.FitMenuItem.Name = "FitMenuItem"
        Me.FitMenuItem.Size = New System.Drawing.Size(158, 22)
        Me.FitMenuItem.Text = "Fit"
        '
        'ToolStripSeparator10
        '
        Me.ToolStripSeparator10.Name = "ToolStripSeparator10"
        Me.ToolStripSeparator10.Size = New System.Drawing.Size(155, 6)
        '
        'SelectMenuItem
        '
        Me.SelectMenuItem.Image = CType(resources.GetObject("SelectMenuItem.Image"), System.Drawing.Image)
        Me.SelectMenuItem.Name = "SelectMenuItem"
        Me.SelectMenuItem.Size = New System.Drawing.Size(158, 22)
        Me.SelectMenuItem.Text = "Select"
        '
        'InfoMenuItem
        '
        Me.InfoMenuItem.Image = CType(resources.GetObject("InfoMenuItem.Image"), System.Drawing.Image)
        Me.InfoMenuItem.Name = "InfoMenuItem"
        Me.InfoMenuItem.Size = New System.Drawing.Size(158, 22)
        Me.InfoMenuItem.Text = "Info"
        '
        'CenterMenuItem
        '
        Me.CenterMenuItem.Image = CType(resources.GetObject("CenterMenuItem.Image"), System.Drawing.Image)
        Me.CenterMenuItem.Name = "CenterMenuItem"
        Me.CenterMenuItem.Size = New System.Drawing.Size(158, 22)
        Me.CenterMenuItem.Text = "Center"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(155, 6)
        '
        'ProjectionMenuItem
        '
        Me.ProjectionMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.PerspectiveMenuItem, Me.ParallelMenuItem})
        Me.ProjectionMenuItem.Name = "ProjectionMenuItem"
        Me.ProjectionMenuItem.Size = New System.Drawing.Size(158, 22)
        Me.ProjectionMenuItem.Text = "Projection"
        '
        'PerspectiveMenuItem
        '
        Me.PerspectiveMenuItem.Name = "PerspectiveMenuItem"
        Me.PerspectiveMenuItem.Size = New System.Drawing.Size(134, 22)
        Me.PerspectiveMenuItem.Text = "Perspective"
        '
        'ParallelMenuItem
        '
        Me.ParallelMenuItem.Name = "ParallelMenuItem"
        Me.ParallelMenuItem.Size = New System.Drawing.Size(134, 22)
        Me.ParallelMenuItem.Text = "Parallel"
        '
        'RenderMenuItem
        '
        Me.RenderMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.RenderedMenuItem, Me.FlatMenuItem})
        Me.RenderMenuItem.Name = "RenderMenuItem"
        Me.RenderMenuItem.Size = New System.Drawing.Size(158, 22)
        Me.RenderMenuItem.Text = "Render"
        '
        'RenderedMenuItem
        '
        Me.RenderedMenuItem.Name = "RenderedMenuItem"
        Me.RenderedMenuItem.Size = New System.Drawing.Size(124, 22)
        Me.RenderedMenuItem.Text = "Rendered"
        '
        'FlatMenuItem
        '
        Me.FlatMenuItem.Name = "FlatMenuItem"
        Me.FlatMenuItem.Size = New System.Drawing.Size(124, 22)
        Me.FlatMenuItem.Text = "Flat"
        '
        'OpenFileDialog
        '
        Me.OpenFileDialog.FileName = "OpenFileDialog"
        '
        'ToolTabStrip6
        '
        Me.ToolTabStrip6.CanUpdateChildIndex = True
        Me.ToolTabStrip6.Location = New System.Drawing.Point(0, 0)
        Me.ToolTabStrip6.Name = "ToolTabStrip6"
        '
        '
        '
        Me.ToolTabStrip6.RootElement.MinSize = New System.Drawing.Size(25, 25)
        Me.ToolTabStrip6.SelectedIndex = 0
        Me.ToolTabStrip6.Size = New System.Drawing.Size(200, 200)
        CType(Me.ToolTabStrip6.SizeInfo, Telerik.WinControls.UI.Docking.SplitPanelSizeInfo).AutoSizeScale = New System.Drawing.SizeF(-0.04346266!, 0.2074074!)
        CType(Me.ToolTabStrip6.SizeInfo, Telerik.WinControls.UI.Docking.SplitPanelSizeInfo).SplitterCorrection = New System.Drawing.Size(36, 112)
        Me.ToolTabStrip6.TabIndex = 0
        Me.ToolTabStrip6.TabStop = False
        '
        'FormMBuilder
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1120, 551)
        Me.Controls.Add(Me.RadDock)
        Me.Name = "FormMBuilder"
        Me.RootElement.ApplyShapeToControl = True
        Me.Text = "FormMBuilder"
        CType(Me.RadDock, System.ComponentModel.ISupportInitialize).EndInit()
        Me.RadDock.ResumeLayout(False)
        Me.LayerWindow.ResumeLayout(False)
        Me.LayerWindow.PerformLayout()
        CType(Me.LayerSearchBox, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LayerTreeView, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ToolTabStrip4, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolTabStrip4.ResumeLayout(False)
        Me.DesignTreeWindow.ResumeLayout(False)
        Me.DesignTreeWindow.PerformLayout()
        CType(Me.DesignSearchBox, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DesignTreeView, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ToolTabStrip2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolTabStrip2.ResumeLayout(False)
        Me.DataListWindow.ResumeLayout(False)
        CType(Me.RadGridData.MasterTemplate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RadGridData, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ModelWindow.ResumeLayout(False)
        CType(Me.ViewportLayout1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RadSplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.RadSplitContainer1.ResumeLayout(False)
        CType(Me.ToolTabStrip3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolTabStrip3.ResumeLayout(False)
        Me.DetailWindow.ResumeLayout(False)
        CType(Me.PropertyGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.MaterialWindow.ResumeLayout(False)
        CType(Me.ListView, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ToolTabStrip1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolTabStrip1.ResumeLayout(False)
        Me.EditorWindow.ResumeLayout(False)
        CType(Me.RadTextBox, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DocumentContainer2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ModelMenuStrip.ResumeLayout(False)
        CType(Me.ToolTabStrip6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
