Partial Class FormData
    Inherits Telerik.WinControls.UI.RadForm

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormData))
        Dim TableViewDefinition2 As Telerik.WinControls.UI.TableViewDefinition = New Telerik.WinControls.UI.TableViewDefinition()
        Dim TableViewDefinition1 As Telerik.WinControls.UI.TableViewDefinition = New Telerik.WinControls.UI.TableViewDefinition()
        Dim RadPrintWatermark2 As Telerik.WinControls.UI.RadPrintWatermark = New Telerik.WinControls.UI.RadPrintWatermark()
        Me.RadDock = New Telerik.WinControls.UI.Docking.RadDock()
        Me.DetailWindow = New Telerik.WinControls.UI.Docking.ToolWindow()
        Me.PropertyGridValues = New Telerik.WinControls.UI.RadPropertyGrid()
        Me.ToolTabStrip1 = New Telerik.WinControls.UI.Docking.ToolTabStrip()
        Me.DGWindow = New Telerik.WinControls.UI.Docking.ToolWindow()
        Me.RadBindingNavigator1 = New Telerik.WinControls.UI.RadBindingNavigator()
        Me.RadBindingNavigator1RowElement = New Telerik.WinControls.UI.CommandBarRowElement()
        Me.RadBindingNavigator1FirstStrip = New Telerik.WinControls.UI.CommandBarStripElement()
        Me.RadBindingNavigator1MoveFirstItem = New Telerik.WinControls.UI.CommandBarButton()
        Me.CommandBarSeparator1 = New Telerik.WinControls.UI.CommandBarSeparator()
        Me.RadBindingNavigator1MovePreviousItem = New Telerik.WinControls.UI.CommandBarButton()
        Me.CommandBarSeparator2 = New Telerik.WinControls.UI.CommandBarSeparator()
        Me.RadBindingNavigator1PositionItem = New Telerik.WinControls.UI.CommandBarTextBox()
        Me.RadBindingNavigator1CountItem = New Telerik.WinControls.UI.CommandBarLabel()
        Me.CommandBarSeparator3 = New Telerik.WinControls.UI.CommandBarSeparator()
        Me.RadBindingNavigator1MoveNextItem = New Telerik.WinControls.UI.CommandBarButton()
        Me.CommandBarSeparator4 = New Telerik.WinControls.UI.CommandBarSeparator()
        Me.RadBindingNavigator1MoveLastItem = New Telerik.WinControls.UI.CommandBarButton()
        Me.RadBindingNavigator1SecondStrip = New Telerik.WinControls.UI.CommandBarStripElement()
        Me.RadBindingNavigator1AddNewItem = New Telerik.WinControls.UI.CommandBarButton()
        Me.CommandBarSeparator5 = New Telerik.WinControls.UI.CommandBarSeparator()
        Me.RadBindingNavigator1DeleteItem = New Telerik.WinControls.UI.CommandBarButton()
        Me.RadGrid = New Telerik.WinControls.UI.RadGridView()
        Me.FormDataMenuStrip = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.AddToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DeleteToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator16 = New System.Windows.Forms.ToolStripSeparator()
        Me.SaveToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CancelUpdatesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.CopyToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CopyAppendToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PasteAppendToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PasteAppendMatchColumnsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PasteCoordinatesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator21 = New System.Windows.Forms.ToolStripSeparator()
        Me.QuickImporterToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator12 = New System.Windows.Forms.ToolStripSeparator()
        Me.SelectDataToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SelectAllToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SelectRowsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SelectCellsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator10 = New System.Windows.Forms.ToolStripSeparator()
        Me.FindAndReplaceToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FillToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FillDownToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FillDownReplaceToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FillDownReplaceSelectedCellsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ClearSelectedCellsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ChangeCaseToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.LowerCaseToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.UpperCaseToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TitleCaseToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator18 = New System.Windows.Forms.ToolStripSeparator()
        Me.ActivateToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DeActivateToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.SearchToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator17 = New System.Windows.Forms.ToolStripSeparator()
        Me.FilterToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FilterToolStripTextBox = New System.Windows.Forms.ToolStripTextBox()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.RefreshToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RefreshDataToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RefreshLayoutToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator11 = New System.Windows.Forms.ToolStripSeparator()
        Me.CloseBelowToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CloseAllToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator13 = New System.Windows.Forms.ToolStripSeparator()
        Me.NavigateToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.UpLevelToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DuplicateFormToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DuplicateFormSelectedToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.SelectionsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SelectionToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.NewSelectionToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AddDocumentsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator14 = New System.Windows.Forms.ToolStripSeparator()
        Me.HistoryToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.LayoutToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToggleGroupHeadersToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator20 = New System.Windows.Forms.ToolStripSeparator()
        Me.FreezeRowsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FreezeColumnsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.UnFreezeAllColumnsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator15 = New System.Windows.Forms.ToolStripSeparator()
        Me.GroupDataToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator()
        Me.DrawToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator9 = New System.Windows.Forms.ToolStripSeparator()
        Me.GISToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AddLayerToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AddProjectToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExportLayerToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator19 = New System.Windows.Forms.ToolStripSeparator()
        Me.CenterMapToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator8 = New System.Windows.Forms.ToolStripSeparator()
        Me.ExportToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExcelToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CSVToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PdfToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DSetToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator()
        Me.PrintToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PrintToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.PrintPreviewToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PrintSettingsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolTabStrip9 = New Telerik.WinControls.UI.Docking.ToolTabStrip()
        Me.EditorWindow = New Telerik.WinControls.UI.Docking.ToolWindow()
        Me.RadTextBox = New Telerik.WinControls.UI.RadTextBox()
        Me.ColumnWindow = New Telerik.WinControls.UI.Docking.ToolWindow()
        Me.RadGridMeta = New Telerik.WinControls.UI.RadGridView()
        Me.ToolWindow = New Telerik.WinControls.UI.Docking.ToolWindow()
        Me.ImageWindow = New Telerik.WinControls.UI.Docking.ToolWindow()
        Me.PictureBox = New System.Windows.Forms.PictureBox()
        Me.PDFWindow = New Telerik.WinControls.UI.Docking.ToolWindow()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.PDFViewer = New Telerik.WinControls.UI.RadPdfViewer()
        Me.PDFNavigator = New Telerik.WinControls.UI.RadPdfViewerNavigator()
        Me.WebWindow = New Telerik.WinControls.UI.Docking.ToolWindow()
        Me.WebBrowser = New System.Windows.Forms.WebBrowser()
        Me.DocumentContainer = New Telerik.WinControls.UI.Docking.DocumentContainer()
        Me.ToolTabStrip3 = New Telerik.WinControls.UI.Docking.ToolTabStrip()
        Me.ToolTabStrip5 = New Telerik.WinControls.UI.Docking.ToolTabStrip()
        Me.ToolTabStrip4 = New Telerik.WinControls.UI.Docking.ToolTabStrip()
        Me.ToolTabStrip6 = New Telerik.WinControls.UI.Docking.ToolTabStrip()
        Me.ToolTabStrip7 = New Telerik.WinControls.UI.Docking.ToolTabStrip()
        Me.ToolTabStrip8 = New Telerik.WinControls.UI.Docking.ToolTabStrip()
        Me.ToolTabStrip2 = New Telerik.WinControls.UI.Docking.ToolTabStrip()
        Me.SaveFileDialog = New System.Windows.Forms.SaveFileDialog()
        Me.radPrintDocument = New Telerik.WinControls.UI.RadPrintDocument()
        Me.ToolTabStrip10 = New Telerik.WinControls.UI.Docking.ToolTabStrip()
        Me.ToolTabStrip12 = New Telerik.WinControls.UI.Docking.ToolTabStrip()
        CType(Me.RadDock, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.RadDock.SuspendLayout()
        Me.DetailWindow.SuspendLayout()
        CType(Me.PropertyGridValues, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ToolTabStrip1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolTabStrip1.SuspendLayout()
        Me.DGWindow.SuspendLayout()
        CType(Me.RadBindingNavigator1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RadGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RadGrid.MasterTemplate, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.FormDataMenuStrip.SuspendLayout()
        CType(Me.ToolTabStrip9, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolTabStrip9.SuspendLayout()
        Me.EditorWindow.SuspendLayout()
        CType(Me.RadTextBox, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ColumnWindow.SuspendLayout()
        CType(Me.RadGridMeta, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RadGridMeta.MasterTemplate, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ImageWindow.SuspendLayout()
        CType(Me.PictureBox, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PDFWindow.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        CType(Me.PDFViewer, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PDFNavigator, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.WebWindow.SuspendLayout()
        CType(Me.DocumentContainer, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ToolTabStrip3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ToolTabStrip5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ToolTabStrip4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ToolTabStrip6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ToolTabStrip7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ToolTabStrip8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ToolTabStrip2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ToolTabStrip10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ToolTabStrip12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'RadDock
        '
        Me.RadDock.ActiveWindow = Me.DGWindow
        Me.RadDock.Controls.Add(Me.ToolTabStrip1)
        Me.RadDock.Controls.Add(Me.ToolTabStrip9)
        Me.RadDock.Controls.Add(Me.DocumentContainer)
        Me.RadDock.Dock = System.Windows.Forms.DockStyle.Fill
        Me.RadDock.IsCleanUpTarget = True
        Me.RadDock.Location = New System.Drawing.Point(0, 0)
        Me.RadDock.MainDocumentContainer = Me.DocumentContainer
        Me.RadDock.MainDocumentContainerVisible = False
        Me.RadDock.Name = "RadDock"
        '
        '
        '
        Me.RadDock.RootElement.MinSize = New System.Drawing.Size(0, 0)
        Me.RadDock.Size = New System.Drawing.Size(923, 702)
        Me.RadDock.TabIndex = 0
        Me.RadDock.TabStop = False
        '
        'DetailWindow
        '
        Me.DetailWindow.Caption = ""
        Me.DetailWindow.Controls.Add(Me.PropertyGridValues)
        Me.DetailWindow.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DetailWindow.Location = New System.Drawing.Point(1, 24)
        Me.DetailWindow.Name = "DetailWindow"
        Me.DetailWindow.PreviousDockState = Telerik.WinControls.UI.Docking.DockState.Docked
        Me.DetailWindow.Size = New System.Drawing.Size(360, 642)
        Me.DetailWindow.Text = "Details"
        Me.DetailWindow.ToolCaptionButtons = Telerik.WinControls.UI.Docking.ToolStripCaptionButtons.SystemMenu
        '
        'PropertyGridValues
        '
        Me.PropertyGridValues.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PropertyGridValues.HelpBarHeight = 40.0!
        Me.PropertyGridValues.ItemHeight = 20
        Me.PropertyGridValues.Location = New System.Drawing.Point(0, 0)
        Me.PropertyGridValues.Margin = New System.Windows.Forms.Padding(1)
        Me.PropertyGridValues.Name = "PropertyGridValues"
        Me.PropertyGridValues.Size = New System.Drawing.Size(360, 642)
        Me.PropertyGridValues.TabIndex = 0
        '
        'ToolTabStrip1
        '
        Me.ToolTabStrip1.BackColor = System.Drawing.Color.Transparent
        Me.ToolTabStrip1.CanUpdateChildIndex = True
        Me.ToolTabStrip1.CaptionVisible = False
        Me.ToolTabStrip1.Controls.Add(Me.DGWindow)
        Me.ToolTabStrip1.Location = New System.Drawing.Point(5, 5)
        Me.ToolTabStrip1.Name = "ToolTabStrip1"
        '
        '
        '
        Me.ToolTabStrip1.RootElement.MinSize = New System.Drawing.Size(0, 0)
        Me.ToolTabStrip1.SelectedIndex = 0
        Me.ToolTabStrip1.Size = New System.Drawing.Size(547, 692)
        Me.ToolTabStrip1.SizeInfo.AbsoluteSize = New System.Drawing.Size(516, 200)
        Me.ToolTabStrip1.SizeInfo.AutoSizeScale = New System.Drawing.SizeF(0.1018412!, 0.0!)
        Me.ToolTabStrip1.SizeInfo.SplitterCorrection = New System.Drawing.Size(462, 0)
        Me.ToolTabStrip1.TabIndex = 7
        Me.ToolTabStrip1.TabStop = False
        Me.ToolTabStrip1.TabStripVisible = False
        '
        'DGWindow
        '
        Me.DGWindow.BackColor = System.Drawing.Color.LightGray
        Me.DGWindow.Caption = Nothing
        Me.DGWindow.Controls.Add(Me.RadBindingNavigator1)
        Me.DGWindow.Controls.Add(Me.RadGrid)
        Me.DGWindow.DefaultFloatingSize = New System.Drawing.Size(800, 400)
        Me.DGWindow.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DGWindow.Location = New System.Drawing.Point(1, 2)
        Me.DGWindow.Margin = New System.Windows.Forms.Padding(0)
        Me.DGWindow.Name = "DGWindow"
        Me.DGWindow.PreviousDockState = Telerik.WinControls.UI.Docking.DockState.Docked
        Me.DGWindow.Size = New System.Drawing.Size(545, 688)
        Me.DGWindow.Text = "DG"
        Me.DGWindow.ToolCaptionButtons = Telerik.WinControls.UI.Docking.ToolStripCaptionButtons.None
        '
        'RadBindingNavigator1
        '
        Me.RadBindingNavigator1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.RadBindingNavigator1.Location = New System.Drawing.Point(0, 663)
        Me.RadBindingNavigator1.Margin = New System.Windows.Forms.Padding(0)
        Me.RadBindingNavigator1.MaximumSize = New System.Drawing.Size(2400, 25)
        Me.RadBindingNavigator1.Name = "RadBindingNavigator1"
        '
        '
        '
        Me.RadBindingNavigator1.RootElement.MaxSize = New System.Drawing.Size(2400, 25)
        Me.RadBindingNavigator1.Rows.AddRange(New Telerik.WinControls.UI.CommandBarRowElement() {Me.RadBindingNavigator1RowElement})
        Me.RadBindingNavigator1.Size = New System.Drawing.Size(545, 25)
        Me.RadBindingNavigator1.TabIndex = 1
        '
        'RadBindingNavigator1RowElement
        '
        Me.RadBindingNavigator1RowElement.MinSize = New System.Drawing.Size(25, 25)
        Me.RadBindingNavigator1RowElement.Name = "RadBindingNavigator1RowElement"
        Me.RadBindingNavigator1RowElement.Strips.AddRange(New Telerik.WinControls.UI.CommandBarStripElement() {Me.RadBindingNavigator1FirstStrip, Me.RadBindingNavigator1SecondStrip})
        '
        'RadBindingNavigator1FirstStrip
        '
        Me.RadBindingNavigator1FirstStrip.DisplayName = "RadBindingNavigator1FirstStrip"
        Me.RadBindingNavigator1FirstStrip.EnableDragging = False
        Me.RadBindingNavigator1FirstStrip.Grip.Visibility = Telerik.WinControls.ElementVisibility.Collapsed
        Me.RadBindingNavigator1FirstStrip.Items.AddRange(New Telerik.WinControls.UI.RadCommandBarBaseItem() {Me.RadBindingNavigator1MoveFirstItem, Me.CommandBarSeparator1, Me.RadBindingNavigator1MovePreviousItem, Me.CommandBarSeparator2, Me.RadBindingNavigator1PositionItem, Me.RadBindingNavigator1CountItem, Me.CommandBarSeparator3, Me.RadBindingNavigator1MoveNextItem, Me.CommandBarSeparator4, Me.RadBindingNavigator1MoveLastItem})
        Me.RadBindingNavigator1FirstStrip.MinSize = New System.Drawing.Size(0, 0)
        Me.RadBindingNavigator1FirstStrip.OverflowButton.Visibility = Telerik.WinControls.ElementVisibility.Collapsed
        CType(Me.RadBindingNavigator1FirstStrip.GetChildAt(0), Telerik.WinControls.RadElement).Visibility = Telerik.WinControls.ElementVisibility.Collapsed
        CType(Me.RadBindingNavigator1FirstStrip.GetChildAt(2), Telerik.WinControls.RadElement).Visibility = Telerik.WinControls.ElementVisibility.Collapsed
        '
        'RadBindingNavigator1MoveFirstItem
        '
        Me.RadBindingNavigator1MoveFirstItem.Image = CType(resources.GetObject("RadBindingNavigator1MoveFirstItem.Image"), System.Drawing.Image)
        Me.RadBindingNavigator1MoveFirstItem.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.RadBindingNavigator1MoveFirstItem.Name = "RadBindingNavigator1MoveFirstItem"
        '
        'CommandBarSeparator1
        '
        Me.CommandBarSeparator1.Name = "CommandBarSeparator1"
        Me.CommandBarSeparator1.VisibleInOverflowMenu = False
        '
        'RadBindingNavigator1MovePreviousItem
        '
        Me.RadBindingNavigator1MovePreviousItem.Image = CType(resources.GetObject("RadBindingNavigator1MovePreviousItem.Image"), System.Drawing.Image)
        Me.RadBindingNavigator1MovePreviousItem.Name = "RadBindingNavigator1MovePreviousItem"
        '
        'CommandBarSeparator2
        '
        Me.CommandBarSeparator2.Name = "CommandBarSeparator2"
        Me.CommandBarSeparator2.VisibleInOverflowMenu = False
        '
        'RadBindingNavigator1PositionItem
        '
        Me.RadBindingNavigator1PositionItem.Name = "RadBindingNavigator1PositionItem"
        '
        'RadBindingNavigator1CountItem
        '
        Me.RadBindingNavigator1CountItem.Name = "RadBindingNavigator1CountItem"
        Me.RadBindingNavigator1CountItem.Text = "of {0}"
        '
        'CommandBarSeparator3
        '
        Me.CommandBarSeparator3.Name = "CommandBarSeparator3"
        Me.CommandBarSeparator3.VisibleInOverflowMenu = False
        '
        'RadBindingNavigator1MoveNextItem
        '
        Me.RadBindingNavigator1MoveNextItem.Image = CType(resources.GetObject("RadBindingNavigator1MoveNextItem.Image"), System.Drawing.Image)
        Me.RadBindingNavigator1MoveNextItem.Name = "RadBindingNavigator1MoveNextItem"
        '
        'CommandBarSeparator4
        '
        Me.CommandBarSeparator4.Name = "CommandBarSeparator4"
        Me.CommandBarSeparator4.VisibleInOverflowMenu = False
        '
        'RadBindingNavigator1MoveLastItem
        '
        Me.RadBindingNavigator1MoveLastItem.Image = CType(resources.GetObject("RadBindingNavigator1MoveLastItem.Image"), System.Drawing.Image)
        Me.RadBindingNavigator1MoveLastItem.Name = "RadBindingNavigator1MoveLastItem"
        '
        'RadBindingNavigator1SecondStrip
        '
        Me.RadBindingNavigator1SecondStrip.DisplayName = "RadBindingNavigator1SecondStrip"
        Me.RadBindingNavigator1SecondStrip.EnableDragging = False
        Me.RadBindingNavigator1SecondStrip.Grip.Visibility = Telerik.WinControls.ElementVisibility.Collapsed
        Me.RadBindingNavigator1SecondStrip.Items.AddRange(New Telerik.WinControls.UI.RadCommandBarBaseItem() {Me.RadBindingNavigator1AddNewItem, Me.CommandBarSeparator5, Me.RadBindingNavigator1DeleteItem})
        Me.RadBindingNavigator1SecondStrip.MinSize = New System.Drawing.Size(0, 0)
        Me.RadBindingNavigator1SecondStrip.OverflowButton.Visibility = Telerik.WinControls.ElementVisibility.Collapsed
        CType(Me.RadBindingNavigator1SecondStrip.GetChildAt(0), Telerik.WinControls.RadElement).Visibility = Telerik.WinControls.ElementVisibility.Collapsed
        CType(Me.RadBindingNavigator1SecondStrip.GetChildAt(2), Telerik.WinControls.RadElement).Visibility = Telerik.WinControls.ElementVisibility.Collapsed
        '
        'RadBindingNavigator1AddNewItem
        '
        Me.RadBindingNavigator1AddNewItem.Image = CType(resources.GetObject("RadBindingNavigator1AddNewItem.Image"), System.Drawing.Image)
        Me.RadBindingNavigator1AddNewItem.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.RadBindingNavigator1AddNewItem.Name = "RadBindingNavigator1AddNewItem"
        '
        'CommandBarSeparator5
        '
        Me.CommandBarSeparator5.Name = "CommandBarSeparator5"
        Me.CommandBarSeparator5.VisibleInOverflowMenu = False
        '
        'RadBindingNavigator1DeleteItem
        '
        Me.RadBindingNavigator1DeleteItem.Image = CType(resources.GetObject("RadBindingNavigator1DeleteItem.Image"), System.Drawing.Image)
        Me.RadBindingNavigator1DeleteItem.Name = "RadBindingNavigator1DeleteItem"
        '
        'RadGrid
        '
        Me.RadGrid.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.RadGrid.AutoScroll = True
        Me.RadGrid.BackColor = System.Drawing.Color.Transparent
        Me.RadGrid.BeginEditMode = Telerik.WinControls.RadGridViewBeginEditMode.BeginEditOnKeystroke
        Me.RadGrid.ContextMenuStrip = Me.FormDataMenuStrip
        Me.RadGrid.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.RadGrid.Location = New System.Drawing.Point(0, 0)
        Me.RadGrid.Margin = New System.Windows.Forms.Padding(0)
        Me.RadGrid.MasterTemplate.AllowCellContextMenu = False
        Me.RadGrid.MasterTemplate.MultiSelect = True
        Me.RadGrid.MasterTemplate.ViewDefinition = TableViewDefinition2
        Me.RadGrid.Name = "RadGrid"
        Me.RadGrid.ShowNoDataText = False
        Me.RadGrid.Size = New System.Drawing.Size(531, 573)
        Me.RadGrid.TabIndex = 0
        '
        'FormDataMenuStrip
        '
        Me.FormDataMenuStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AddToolStripMenuItem, Me.DeleteToolStripMenuItem, Me.ToolStripSeparator16, Me.SaveToolStripMenuItem, Me.CancelUpdatesToolStripMenuItem, Me.ToolStripSeparator1, Me.CopyToolStripMenuItem, Me.CopyAppendToolStripMenuItem, Me.PasteAppendToolStripMenuItem, Me.PasteAppendMatchColumnsToolStripMenuItem, Me.PasteCoordinatesToolStripMenuItem, Me.ToolStripSeparator21, Me.QuickImporterToolStripMenuItem, Me.ToolStripSeparator12, Me.SelectDataToolStripMenuItem, Me.ToolStripSeparator10, Me.FindAndReplaceToolStripMenuItem, Me.FillToolStripMenuItem, Me.ChangeCaseToolStripMenuItem, Me.ToolStripSeparator18, Me.ActivateToolStripMenuItem, Me.DeActivateToolStripMenuItem, Me.ToolStripSeparator2, Me.SearchToolStripMenuItem, Me.ToolStripSeparator17, Me.FilterToolStripMenuItem, Me.FilterToolStripTextBox, Me.ToolStripSeparator3, Me.RefreshToolStripMenuItem, Me.ToolStripSeparator13, Me.NavigateToolStripMenuItem, Me.ToolStripSeparator4, Me.SelectionsToolStripMenuItem, Me.ToolStripSeparator14, Me.HistoryToolStripMenuItem, Me.ToolStripSeparator5, Me.LayoutToolStripMenuItem, Me.ToolStripSeparator6, Me.DrawToolStripMenuItem, Me.ToolStripSeparator9, Me.GISToolStripMenuItem, Me.ToolStripSeparator8, Me.ExportToolStripMenuItem, Me.ToolStripSeparator7, Me.PrintToolStripMenuItem})
        Me.FormDataMenuStrip.Name = "FormDataMenuStrip"
        Me.FormDataMenuStrip.Size = New System.Drawing.Size(244, 747)
        '
        'AddToolStripMenuItem
        '
        Me.AddToolStripMenuItem.Image = CType(resources.GetObject("AddToolStripMenuItem.Image"), System.Drawing.Image)
        Me.AddToolStripMenuItem.Name = "AddToolStripMenuItem"
        Me.AddToolStripMenuItem.Size = New System.Drawing.Size(243, 22)
        Me.AddToolStripMenuItem.Text = "Add"
        '
        'DeleteToolStripMenuItem
        '
        Me.DeleteToolStripMenuItem.Image = CType(resources.GetObject("DeleteToolStripMenuItem.Image"), System.Drawing.Image)
        Me.DeleteToolStripMenuItem.Name = "DeleteToolStripMenuItem"
        Me.DeleteToolStripMenuItem.Size = New System.Drawing.Size(243, 22)
        Me.DeleteToolStripMenuItem.Text = "Delete"
        '
        'ToolStripSeparator16
        '
        Me.ToolStripSeparator16.Name = "ToolStripSeparator16"
        Me.ToolStripSeparator16.Size = New System.Drawing.Size(240, 6)
        '
        'SaveToolStripMenuItem
        '
        Me.SaveToolStripMenuItem.Image = CType(resources.GetObject("SaveToolStripMenuItem.Image"), System.Drawing.Image)
        Me.SaveToolStripMenuItem.Name = "SaveToolStripMenuItem"
        Me.SaveToolStripMenuItem.Size = New System.Drawing.Size(243, 22)
        Me.SaveToolStripMenuItem.Text = "Save"
        '
        'CancelUpdatesToolStripMenuItem
        '
        Me.CancelUpdatesToolStripMenuItem.Image = CType(resources.GetObject("CancelUpdatesToolStripMenuItem.Image"), System.Drawing.Image)
        Me.CancelUpdatesToolStripMenuItem.Name = "CancelUpdatesToolStripMenuItem"
        Me.CancelUpdatesToolStripMenuItem.Size = New System.Drawing.Size(243, 22)
        Me.CancelUpdatesToolStripMenuItem.Text = "Cancel Updates"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(240, 6)
        '
        'CopyToolStripMenuItem
        '
        Me.CopyToolStripMenuItem.Image = CType(resources.GetObject("CopyToolStripMenuItem.Image"), System.Drawing.Image)
        Me.CopyToolStripMenuItem.Name = "CopyToolStripMenuItem"
        Me.CopyToolStripMenuItem.Size = New System.Drawing.Size(243, 22)
        Me.CopyToolStripMenuItem.Text = "Copy"
        '
        'CopyAppendToolStripMenuItem
        '
        Me.CopyAppendToolStripMenuItem.Image = CType(resources.GetObject("CopyAppendToolStripMenuItem.Image"), System.Drawing.Image)
        Me.CopyAppendToolStripMenuItem.Name = "CopyAppendToolStripMenuItem"
        Me.CopyAppendToolStripMenuItem.Size = New System.Drawing.Size(243, 22)
        Me.CopyAppendToolStripMenuItem.Text = "Copy Append"
        '
        'PasteAppendToolStripMenuItem
        '
        Me.PasteAppendToolStripMenuItem.Image = CType(resources.GetObject("PasteAppendToolStripMenuItem.Image"), System.Drawing.Image)
        Me.PasteAppendToolStripMenuItem.Name = "PasteAppendToolStripMenuItem"
        Me.PasteAppendToolStripMenuItem.Size = New System.Drawing.Size(243, 22)
        Me.PasteAppendToolStripMenuItem.Text = "Paste Append"
        '
        'PasteAppendMatchColumnsToolStripMenuItem
        '
        Me.PasteAppendMatchColumnsToolStripMenuItem.Name = "PasteAppendMatchColumnsToolStripMenuItem"
        Me.PasteAppendMatchColumnsToolStripMenuItem.Size = New System.Drawing.Size(243, 22)
        Me.PasteAppendMatchColumnsToolStripMenuItem.Text = "Paste Append - Match Columns"
        '
        'PasteCoordinatesToolStripMenuItem
        '
        Me.PasteCoordinatesToolStripMenuItem.Name = "PasteCoordinatesToolStripMenuItem"
        Me.PasteCoordinatesToolStripMenuItem.Size = New System.Drawing.Size(243, 22)
        Me.PasteCoordinatesToolStripMenuItem.Text = "Paste Coordinates"
        '
        'ToolStripSeparator21
        '
        Me.ToolStripSeparator21.Name = "ToolStripSeparator21"
        Me.ToolStripSeparator21.Size = New System.Drawing.Size(240, 6)
        '
        'QuickImporterToolStripMenuItem
        '
        Me.QuickImporterToolStripMenuItem.Name = "QuickImporterToolStripMenuItem"
        Me.QuickImporterToolStripMenuItem.Size = New System.Drawing.Size(243, 22)
        Me.QuickImporterToolStripMenuItem.Text = "Quick Importer"
        '
        'ToolStripSeparator12
        '
        Me.ToolStripSeparator12.Name = "ToolStripSeparator12"
        Me.ToolStripSeparator12.Size = New System.Drawing.Size(240, 6)
        '
        'SelectDataToolStripMenuItem
        '
        Me.SelectDataToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SelectAllToolStripMenuItem, Me.SelectRowsToolStripMenuItem, Me.SelectCellsToolStripMenuItem})
        Me.SelectDataToolStripMenuItem.Name = "SelectDataToolStripMenuItem"
        Me.SelectDataToolStripMenuItem.Size = New System.Drawing.Size(243, 22)
        Me.SelectDataToolStripMenuItem.Text = "Select Data"
        '
        'SelectAllToolStripMenuItem
        '
        Me.SelectAllToolStripMenuItem.Image = CType(resources.GetObject("SelectAllToolStripMenuItem.Image"), System.Drawing.Image)
        Me.SelectAllToolStripMenuItem.Name = "SelectAllToolStripMenuItem"
        Me.SelectAllToolStripMenuItem.Size = New System.Drawing.Size(136, 22)
        Me.SelectAllToolStripMenuItem.Text = "Select All"
        '
        'SelectRowsToolStripMenuItem
        '
        Me.SelectRowsToolStripMenuItem.Name = "SelectRowsToolStripMenuItem"
        Me.SelectRowsToolStripMenuItem.Size = New System.Drawing.Size(136, 22)
        Me.SelectRowsToolStripMenuItem.Text = "Select Rows"
        '
        'SelectCellsToolStripMenuItem
        '
        Me.SelectCellsToolStripMenuItem.Name = "SelectCellsToolStripMenuItem"
        Me.SelectCellsToolStripMenuItem.Size = New System.Drawing.Size(136, 22)
        Me.SelectCellsToolStripMenuItem.Text = "Select Cells"
        '
        'ToolStripSeparator10
        '
        Me.ToolStripSeparator10.Name = "ToolStripSeparator10"
        Me.ToolStripSeparator10.Size = New System.Drawing.Size(240, 6)
        '
        'FindAndReplaceToolStripMenuItem
        '
        Me.FindAndReplaceToolStripMenuItem.Image = CType(resources.GetObject("FindAndReplaceToolStripMenuItem.Image"), System.Drawing.Image)
        Me.FindAndReplaceToolStripMenuItem.Name = "FindAndReplaceToolStripMenuItem"
        Me.FindAndReplaceToolStripMenuItem.Size = New System.Drawing.Size(243, 22)
        Me.FindAndReplaceToolStripMenuItem.Text = "Find and Replace"
        '
        'FillToolStripMenuItem
        '
        Me.FillToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FillDownToolStripMenuItem, Me.FillDownReplaceToolStripMenuItem, Me.FillDownReplaceSelectedCellsToolStripMenuItem, Me.ClearSelectedCellsToolStripMenuItem})
        Me.FillToolStripMenuItem.Name = "FillToolStripMenuItem"
        Me.FillToolStripMenuItem.Size = New System.Drawing.Size(243, 22)
        Me.FillToolStripMenuItem.Text = "Fill"
        '
        'FillDownToolStripMenuItem
        '
        Me.FillDownToolStripMenuItem.Name = "FillDownToolStripMenuItem"
        Me.FillDownToolStripMenuItem.Size = New System.Drawing.Size(242, 22)
        Me.FillDownToolStripMenuItem.Text = "Fill Down"
        '
        'FillDownReplaceToolStripMenuItem
        '
        Me.FillDownReplaceToolStripMenuItem.Name = "FillDownReplaceToolStripMenuItem"
        Me.FillDownReplaceToolStripMenuItem.Size = New System.Drawing.Size(242, 22)
        Me.FillDownReplaceToolStripMenuItem.Text = "Fill Down Replace"
        '
        'FillDownReplaceSelectedCellsToolStripMenuItem
        '
        Me.FillDownReplaceSelectedCellsToolStripMenuItem.Name = "FillDownReplaceSelectedCellsToolStripMenuItem"
        Me.FillDownReplaceSelectedCellsToolStripMenuItem.Size = New System.Drawing.Size(242, 22)
        Me.FillDownReplaceSelectedCellsToolStripMenuItem.Text = "Fill Down Replace Selected Cells"
        '
        'ClearSelectedCellsToolStripMenuItem
        '
        Me.ClearSelectedCellsToolStripMenuItem.Name = "ClearSelectedCellsToolStripMenuItem"
        Me.ClearSelectedCellsToolStripMenuItem.Size = New System.Drawing.Size(242, 22)
        Me.ClearSelectedCellsToolStripMenuItem.Text = "Clear Selected Cells"
        '
        'ChangeCaseToolStripMenuItem
        '
        Me.ChangeCaseToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.LowerCaseToolStripMenuItem, Me.UpperCaseToolStripMenuItem, Me.TitleCaseToolStripMenuItem})
        Me.ChangeCaseToolStripMenuItem.Name = "ChangeCaseToolStripMenuItem"
        Me.ChangeCaseToolStripMenuItem.Size = New System.Drawing.Size(243, 22)
        Me.ChangeCaseToolStripMenuItem.Text = "Change Case"
        '
        'LowerCaseToolStripMenuItem
        '
        Me.LowerCaseToolStripMenuItem.Name = "LowerCaseToolStripMenuItem"
        Me.LowerCaseToolStripMenuItem.Size = New System.Drawing.Size(151, 22)
        Me.LowerCaseToolStripMenuItem.Text = "To Lower Case"
        '
        'UpperCaseToolStripMenuItem
        '
        Me.UpperCaseToolStripMenuItem.Name = "UpperCaseToolStripMenuItem"
        Me.UpperCaseToolStripMenuItem.Size = New System.Drawing.Size(151, 22)
        Me.UpperCaseToolStripMenuItem.Text = "To Upper Case"
        '
        'TitleCaseToolStripMenuItem
        '
        Me.TitleCaseToolStripMenuItem.Name = "TitleCaseToolStripMenuItem"
        Me.TitleCaseToolStripMenuItem.Size = New System.Drawing.Size(151, 22)
        Me.TitleCaseToolStripMenuItem.Text = "To Title Case"
        '
        'ToolStripSeparator18
        '
        Me.ToolStripSeparator18.Name = "ToolStripSeparator18"
        Me.ToolStripSeparator18.Size = New System.Drawing.Size(240, 6)
        '
        'ActivateToolStripMenuItem
        '
        Me.ActivateToolStripMenuItem.Name = "ActivateToolStripMenuItem"
        Me.ActivateToolStripMenuItem.Size = New System.Drawing.Size(243, 22)
        Me.ActivateToolStripMenuItem.Text = "Activate"
        '
        'DeActivateToolStripMenuItem
        '
        Me.DeActivateToolStripMenuItem.Name = "DeActivateToolStripMenuItem"
        Me.DeActivateToolStripMenuItem.Size = New System.Drawing.Size(243, 22)
        Me.DeActivateToolStripMenuItem.Text = "DeActivate"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(240, 6)
        '
        'SearchToolStripMenuItem
        '
        Me.SearchToolStripMenuItem.Image = CType(resources.GetObject("SearchToolStripMenuItem.Image"), System.Drawing.Image)
        Me.SearchToolStripMenuItem.Name = "SearchToolStripMenuItem"
        Me.SearchToolStripMenuItem.Size = New System.Drawing.Size(243, 22)
        Me.SearchToolStripMenuItem.Text = "Search"
        '
        'ToolStripSeparator17
        '
        Me.ToolStripSeparator17.Name = "ToolStripSeparator17"
        Me.ToolStripSeparator17.Size = New System.Drawing.Size(240, 6)
        '
        'FilterToolStripMenuItem
        '
        Me.FilterToolStripMenuItem.Image = CType(resources.GetObject("FilterToolStripMenuItem.Image"), System.Drawing.Image)
        Me.FilterToolStripMenuItem.Name = "FilterToolStripMenuItem"
        Me.FilterToolStripMenuItem.Size = New System.Drawing.Size(243, 22)
        Me.FilterToolStripMenuItem.Text = "Filter"
        '
        'FilterToolStripTextBox
        '
        Me.FilterToolStripTextBox.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.FilterToolStripTextBox.Name = "FilterToolStripTextBox"
        Me.FilterToolStripTextBox.Size = New System.Drawing.Size(180, 23)
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(240, 6)
        '
        'RefreshToolStripMenuItem
        '
        Me.RefreshToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.RefreshDataToolStripMenuItem, Me.RefreshLayoutToolStripMenuItem, Me.ToolStripSeparator11, Me.CloseBelowToolStripMenuItem, Me.CloseAllToolStripMenuItem})
        Me.RefreshToolStripMenuItem.Name = "RefreshToolStripMenuItem"
        Me.RefreshToolStripMenuItem.Size = New System.Drawing.Size(243, 22)
        Me.RefreshToolStripMenuItem.Text = "Refresh"
        '
        'RefreshDataToolStripMenuItem
        '
        Me.RefreshDataToolStripMenuItem.Image = CType(resources.GetObject("RefreshDataToolStripMenuItem.Image"), System.Drawing.Image)
        Me.RefreshDataToolStripMenuItem.Name = "RefreshDataToolStripMenuItem"
        Me.RefreshDataToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.RefreshDataToolStripMenuItem.Text = "Refresh Data"
        '
        'RefreshLayoutToolStripMenuItem
        '
        Me.RefreshLayoutToolStripMenuItem.Image = CType(resources.GetObject("RefreshLayoutToolStripMenuItem.Image"), System.Drawing.Image)
        Me.RefreshLayoutToolStripMenuItem.Name = "RefreshLayoutToolStripMenuItem"
        Me.RefreshLayoutToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.RefreshLayoutToolStripMenuItem.Text = "Refresh Layout"
        '
        'ToolStripSeparator11
        '
        Me.ToolStripSeparator11.Name = "ToolStripSeparator11"
        Me.ToolStripSeparator11.Size = New System.Drawing.Size(149, 6)
        '
        'CloseBelowToolStripMenuItem
        '
        Me.CloseBelowToolStripMenuItem.Name = "CloseBelowToolStripMenuItem"
        Me.CloseBelowToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.CloseBelowToolStripMenuItem.Text = "Close Below"
        '
        'CloseAllToolStripMenuItem
        '
        Me.CloseAllToolStripMenuItem.Image = CType(resources.GetObject("CloseAllToolStripMenuItem.Image"), System.Drawing.Image)
        Me.CloseAllToolStripMenuItem.Name = "CloseAllToolStripMenuItem"
        Me.CloseAllToolStripMenuItem.Size = New System.Drawing.Size(152, 22)
        Me.CloseAllToolStripMenuItem.Text = "Close All"
        '
        'ToolStripSeparator13
        '
        Me.ToolStripSeparator13.Name = "ToolStripSeparator13"
        Me.ToolStripSeparator13.Size = New System.Drawing.Size(240, 6)
        '
        'NavigateToolStripMenuItem
        '
        Me.NavigateToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.UpLevelToolStripMenuItem, Me.DuplicateFormToolStripMenuItem, Me.DuplicateFormSelectedToolStripMenuItem})
        Me.NavigateToolStripMenuItem.Name = "NavigateToolStripMenuItem"
        Me.NavigateToolStripMenuItem.Size = New System.Drawing.Size(243, 22)
        Me.NavigateToolStripMenuItem.Text = "Navigate"
        '
        'UpLevelToolStripMenuItem
        '
        Me.UpLevelToolStripMenuItem.Image = CType(resources.GetObject("UpLevelToolStripMenuItem.Image"), System.Drawing.Image)
        Me.UpLevelToolStripMenuItem.Name = "UpLevelToolStripMenuItem"
        Me.UpLevelToolStripMenuItem.Size = New System.Drawing.Size(210, 22)
        Me.UpLevelToolStripMenuItem.Text = "UpLevel"
        '
        'DuplicateFormToolStripMenuItem
        '
        Me.DuplicateFormToolStripMenuItem.Image = CType(resources.GetObject("DuplicateFormToolStripMenuItem.Image"), System.Drawing.Image)
        Me.DuplicateFormToolStripMenuItem.Name = "DuplicateFormToolStripMenuItem"
        Me.DuplicateFormToolStripMenuItem.Size = New System.Drawing.Size(210, 22)
        Me.DuplicateFormToolStripMenuItem.Text = "Duplicate Form"
        '
        'DuplicateFormSelectedToolStripMenuItem
        '
        Me.DuplicateFormSelectedToolStripMenuItem.Image = CType(resources.GetObject("DuplicateFormSelectedToolStripMenuItem.Image"), System.Drawing.Image)
        Me.DuplicateFormSelectedToolStripMenuItem.Name = "DuplicateFormSelectedToolStripMenuItem"
        Me.DuplicateFormSelectedToolStripMenuItem.Size = New System.Drawing.Size(210, 22)
        Me.DuplicateFormSelectedToolStripMenuItem.Text = "Duplicate Form - Selected"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(240, 6)
        '
        'SelectionsToolStripMenuItem
        '
        Me.SelectionsToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SelectionToolStripMenuItem, Me.NewSelectionToolStripMenuItem, Me.AddDocumentsToolStripMenuItem})
        Me.SelectionsToolStripMenuItem.Name = "SelectionsToolStripMenuItem"
        Me.SelectionsToolStripMenuItem.Size = New System.Drawing.Size(243, 22)
        Me.SelectionsToolStripMenuItem.Text = "Selections"
        '
        'SelectionToolStripMenuItem
        '
        Me.SelectionToolStripMenuItem.Image = CType(resources.GetObject("SelectionToolStripMenuItem.Image"), System.Drawing.Image)
        Me.SelectionToolStripMenuItem.Name = "SelectionToolStripMenuItem"
        Me.SelectionToolStripMenuItem.Size = New System.Drawing.Size(149, 22)
        Me.SelectionToolStripMenuItem.Text = "Selection"
        '
        'NewSelectionToolStripMenuItem
        '
        Me.NewSelectionToolStripMenuItem.Image = CType(resources.GetObject("NewSelectionToolStripMenuItem.Image"), System.Drawing.Image)
        Me.NewSelectionToolStripMenuItem.Name = "NewSelectionToolStripMenuItem"
        Me.NewSelectionToolStripMenuItem.Size = New System.Drawing.Size(149, 22)
        Me.NewSelectionToolStripMenuItem.Text = "New Selection"
        '
        'AddDocumentsToolStripMenuItem
        '
        Me.AddDocumentsToolStripMenuItem.Image = CType(resources.GetObject("AddDocumentsToolStripMenuItem.Image"), System.Drawing.Image)
        Me.AddDocumentsToolStripMenuItem.Name = "AddDocumentsToolStripMenuItem"
        Me.AddDocumentsToolStripMenuItem.Size = New System.Drawing.Size(149, 22)
        Me.AddDocumentsToolStripMenuItem.Text = "Documents"
        '
        'ToolStripSeparator14
        '
        Me.ToolStripSeparator14.Name = "ToolStripSeparator14"
        Me.ToolStripSeparator14.Size = New System.Drawing.Size(240, 6)
        '
        'HistoryToolStripMenuItem
        '
        Me.HistoryToolStripMenuItem.Image = CType(resources.GetObject("HistoryToolStripMenuItem.Image"), System.Drawing.Image)
        Me.HistoryToolStripMenuItem.Name = "HistoryToolStripMenuItem"
        Me.HistoryToolStripMenuItem.Size = New System.Drawing.Size(243, 22)
        Me.HistoryToolStripMenuItem.Text = "History"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(240, 6)
        '
        'LayoutToolStripMenuItem
        '
        Me.LayoutToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToggleGroupHeadersToolStripMenuItem, Me.ToolStripSeparator20, Me.FreezeRowsToolStripMenuItem, Me.FreezeColumnsToolStripMenuItem, Me.UnFreezeAllColumnsToolStripMenuItem, Me.ToolStripSeparator15, Me.GroupDataToolStripMenuItem})
        Me.LayoutToolStripMenuItem.Name = "LayoutToolStripMenuItem"
        Me.LayoutToolStripMenuItem.Size = New System.Drawing.Size(243, 22)
        Me.LayoutToolStripMenuItem.Text = "Layout"
        '
        'ToggleGroupHeadersToolStripMenuItem
        '
        Me.ToggleGroupHeadersToolStripMenuItem.Name = "ToggleGroupHeadersToolStripMenuItem"
        Me.ToggleGroupHeadersToolStripMenuItem.Size = New System.Drawing.Size(193, 22)
        Me.ToggleGroupHeadersToolStripMenuItem.Text = "Toggle Group Headers"
        '
        'ToolStripSeparator20
        '
        Me.ToolStripSeparator20.Name = "ToolStripSeparator20"
        Me.ToolStripSeparator20.Size = New System.Drawing.Size(190, 6)
        '
        'FreezeRowsToolStripMenuItem
        '
        Me.FreezeRowsToolStripMenuItem.Image = CType(resources.GetObject("FreezeRowsToolStripMenuItem.Image"), System.Drawing.Image)
        Me.FreezeRowsToolStripMenuItem.Name = "FreezeRowsToolStripMenuItem"
        Me.FreezeRowsToolStripMenuItem.Size = New System.Drawing.Size(193, 22)
        Me.FreezeRowsToolStripMenuItem.Text = "Freeze Rows"
        '
        'FreezeColumnsToolStripMenuItem
        '
        Me.FreezeColumnsToolStripMenuItem.Image = CType(resources.GetObject("FreezeColumnsToolStripMenuItem.Image"), System.Drawing.Image)
        Me.FreezeColumnsToolStripMenuItem.Name = "FreezeColumnsToolStripMenuItem"
        Me.FreezeColumnsToolStripMenuItem.Size = New System.Drawing.Size(193, 22)
        Me.FreezeColumnsToolStripMenuItem.Text = "Freeze Columns"
        '
        'UnFreezeAllColumnsToolStripMenuItem
        '
        Me.UnFreezeAllColumnsToolStripMenuItem.Name = "UnFreezeAllColumnsToolStripMenuItem"
        Me.UnFreezeAllColumnsToolStripMenuItem.Size = New System.Drawing.Size(193, 22)
        Me.UnFreezeAllColumnsToolStripMenuItem.Text = "UnFreeze All Columns"
        '
        'ToolStripSeparator15
        '
        Me.ToolStripSeparator15.Name = "ToolStripSeparator15"
        Me.ToolStripSeparator15.Size = New System.Drawing.Size(190, 6)
        '
        'GroupDataToolStripMenuItem
        '
        Me.GroupDataToolStripMenuItem.Image = CType(resources.GetObject("GroupDataToolStripMenuItem.Image"), System.Drawing.Image)
        Me.GroupDataToolStripMenuItem.Name = "GroupDataToolStripMenuItem"
        Me.GroupDataToolStripMenuItem.Size = New System.Drawing.Size(193, 22)
        Me.GroupDataToolStripMenuItem.Text = "Group Data"
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.ToolStripSeparator6.Size = New System.Drawing.Size(240, 6)
        '
        'DrawToolStripMenuItem
        '
        Me.DrawToolStripMenuItem.Image = CType(resources.GetObject("DrawToolStripMenuItem.Image"), System.Drawing.Image)
        Me.DrawToolStripMenuItem.Name = "DrawToolStripMenuItem"
        Me.DrawToolStripMenuItem.Size = New System.Drawing.Size(243, 22)
        Me.DrawToolStripMenuItem.Text = "Draw"
        '
        'ToolStripSeparator9
        '
        Me.ToolStripSeparator9.Name = "ToolStripSeparator9"
        Me.ToolStripSeparator9.Size = New System.Drawing.Size(240, 6)
        '
        'GISToolStripMenuItem
        '
        Me.GISToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AddLayerToolStripMenuItem, Me.AddProjectToolStripMenuItem, Me.ExportLayerToolStripMenuItem, Me.ToolStripSeparator19, Me.CenterMapToolStripMenuItem})
        Me.GISToolStripMenuItem.Name = "GISToolStripMenuItem"
        Me.GISToolStripMenuItem.Size = New System.Drawing.Size(243, 22)
        Me.GISToolStripMenuItem.Text = "GIS"
        '
        'AddLayerToolStripMenuItem
        '
        Me.AddLayerToolStripMenuItem.Name = "AddLayerToolStripMenuItem"
        Me.AddLayerToolStripMenuItem.Size = New System.Drawing.Size(138, 22)
        Me.AddLayerToolStripMenuItem.Text = "Add Layer"
        '
        'AddProjectToolStripMenuItem
        '
        Me.AddProjectToolStripMenuItem.Name = "AddProjectToolStripMenuItem"
        Me.AddProjectToolStripMenuItem.Size = New System.Drawing.Size(138, 22)
        Me.AddProjectToolStripMenuItem.Text = "Add Project"
        '
        'ExportLayerToolStripMenuItem
        '
        Me.ExportLayerToolStripMenuItem.Name = "ExportLayerToolStripMenuItem"
        Me.ExportLayerToolStripMenuItem.Size = New System.Drawing.Size(138, 22)
        Me.ExportLayerToolStripMenuItem.Text = "Export Layer"
        '
        'ToolStripSeparator19
        '
        Me.ToolStripSeparator19.Name = "ToolStripSeparator19"
        Me.ToolStripSeparator19.Size = New System.Drawing.Size(135, 6)
        '
        'CenterMapToolStripMenuItem
        '
        Me.CenterMapToolStripMenuItem.Name = "CenterMapToolStripMenuItem"
        Me.CenterMapToolStripMenuItem.Size = New System.Drawing.Size(138, 22)
        Me.CenterMapToolStripMenuItem.Text = "Center Map"
        '
        'ToolStripSeparator8
        '
        Me.ToolStripSeparator8.Name = "ToolStripSeparator8"
        Me.ToolStripSeparator8.Size = New System.Drawing.Size(240, 6)
        '
        'ExportToolStripMenuItem
        '
        Me.ExportToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ExcelToolStripMenuItem, Me.CSVToolStripMenuItem, Me.PdfToolStripMenuItem, Me.DSetToolStripMenuItem})
        Me.ExportToolStripMenuItem.Name = "ExportToolStripMenuItem"
        Me.ExportToolStripMenuItem.Size = New System.Drawing.Size(243, 22)
        Me.ExportToolStripMenuItem.Text = "Export"
        '
        'ExcelToolStripMenuItem
        '
        Me.ExcelToolStripMenuItem.Image = CType(resources.GetObject("ExcelToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ExcelToolStripMenuItem.Name = "ExcelToolStripMenuItem"
        Me.ExcelToolStripMenuItem.Size = New System.Drawing.Size(141, 22)
        Me.ExcelToolStripMenuItem.Text = "Excel"
        '
        'CSVToolStripMenuItem
        '
        Me.CSVToolStripMenuItem.Image = CType(resources.GetObject("CSVToolStripMenuItem.Image"), System.Drawing.Image)
        Me.CSVToolStripMenuItem.Name = "CSVToolStripMenuItem"
        Me.CSVToolStripMenuItem.Size = New System.Drawing.Size(141, 22)
        Me.CSVToolStripMenuItem.Text = "CSV"
        '
        'PdfToolStripMenuItem
        '
        Me.PdfToolStripMenuItem.Image = CType(resources.GetObject("PdfToolStripMenuItem.Image"), System.Drawing.Image)
        Me.PdfToolStripMenuItem.Name = "PdfToolStripMenuItem"
        Me.PdfToolStripMenuItem.Size = New System.Drawing.Size(141, 22)
        Me.PdfToolStripMenuItem.Text = "Pdf"
        '
        'DSetToolStripMenuItem
        '
        Me.DSetToolStripMenuItem.Name = "DSetToolStripMenuItem"
        Me.DSetToolStripMenuItem.Size = New System.Drawing.Size(141, 22)
        Me.DSetToolStripMenuItem.Text = "XML DataSet"
        '
        'ToolStripSeparator7
        '
        Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
        Me.ToolStripSeparator7.Size = New System.Drawing.Size(240, 6)
        '
        'PrintToolStripMenuItem
        '
        Me.PrintToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.PrintToolStripMenuItem1, Me.PrintPreviewToolStripMenuItem, Me.PrintSettingsToolStripMenuItem})
        Me.PrintToolStripMenuItem.Name = "PrintToolStripMenuItem"
        Me.PrintToolStripMenuItem.Size = New System.Drawing.Size(243, 22)
        Me.PrintToolStripMenuItem.Text = "Print"
        '
        'PrintToolStripMenuItem1
        '
        Me.PrintToolStripMenuItem1.Image = CType(resources.GetObject("PrintToolStripMenuItem1.Image"), System.Drawing.Image)
        Me.PrintToolStripMenuItem1.Name = "PrintToolStripMenuItem1"
        Me.PrintToolStripMenuItem1.Size = New System.Drawing.Size(144, 22)
        Me.PrintToolStripMenuItem1.Text = "Print"
        '
        'PrintPreviewToolStripMenuItem
        '
        Me.PrintPreviewToolStripMenuItem.Image = CType(resources.GetObject("PrintPreviewToolStripMenuItem.Image"), System.Drawing.Image)
        Me.PrintPreviewToolStripMenuItem.Name = "PrintPreviewToolStripMenuItem"
        Me.PrintPreviewToolStripMenuItem.Size = New System.Drawing.Size(144, 22)
        Me.PrintPreviewToolStripMenuItem.Text = "Print Preview"
        '
        'PrintSettingsToolStripMenuItem
        '
        Me.PrintSettingsToolStripMenuItem.Image = CType(resources.GetObject("PrintSettingsToolStripMenuItem.Image"), System.Drawing.Image)
        Me.PrintSettingsToolStripMenuItem.Name = "PrintSettingsToolStripMenuItem"
        Me.PrintSettingsToolStripMenuItem.Size = New System.Drawing.Size(144, 22)
        Me.PrintSettingsToolStripMenuItem.Text = "Print Settings"
        '
        'ToolTabStrip9
        '
        Me.ToolTabStrip9.AllowDrop = True
        Me.ToolTabStrip9.AutoHidePosition = Telerik.WinControls.UI.Docking.AutoHidePosition.Right
        Me.ToolTabStrip9.CanUpdateChildIndex = True
        Me.ToolTabStrip9.Controls.Add(Me.DetailWindow)
        Me.ToolTabStrip9.Controls.Add(Me.EditorWindow)
        Me.ToolTabStrip9.Controls.Add(Me.ColumnWindow)
        Me.ToolTabStrip9.Controls.Add(Me.ToolWindow)
        Me.ToolTabStrip9.Controls.Add(Me.ImageWindow)
        Me.ToolTabStrip9.Controls.Add(Me.PDFWindow)
        Me.ToolTabStrip9.Controls.Add(Me.WebWindow)
        Me.ToolTabStrip9.Location = New System.Drawing.Point(556, 5)
        Me.ToolTabStrip9.Name = "ToolTabStrip9"
        '
        '
        '
        Me.ToolTabStrip9.RootElement.MinSize = New System.Drawing.Size(0, 0)
        Me.ToolTabStrip9.SelectedIndex = 0
        Me.ToolTabStrip9.Size = New System.Drawing.Size(362, 692)
        Me.ToolTabStrip9.SizeInfo.AutoSizeScale = New System.Drawing.SizeF(-0.1018412!, 0.2707424!)
        Me.ToolTabStrip9.SizeInfo.SplitterCorrection = New System.Drawing.Size(71, 131)
        Me.ToolTabStrip9.TabIndex = 13
        Me.ToolTabStrip9.TabStop = False
        '
        'EditorWindow
        '
        Me.EditorWindow.Caption = Nothing
        Me.EditorWindow.Controls.Add(Me.RadTextBox)
        Me.EditorWindow.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.EditorWindow.Location = New System.Drawing.Point(1, 24)
        Me.EditorWindow.Name = "EditorWindow"
        Me.EditorWindow.PreviousDockState = Telerik.WinControls.UI.Docking.DockState.Docked
        Me.EditorWindow.Size = New System.Drawing.Size(304, 402)
        Me.EditorWindow.Text = "Editor"
        Me.EditorWindow.ToolCaptionButtons = Telerik.WinControls.UI.Docking.ToolStripCaptionButtons.SystemMenu
        '
        'RadTextBox
        '
        Me.RadTextBox.AutoSize = False
        Me.RadTextBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.RadTextBox.Location = New System.Drawing.Point(0, 0)
        Me.RadTextBox.Multiline = True
        Me.RadTextBox.Name = "RadTextBox"
        Me.RadTextBox.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.RadTextBox.Size = New System.Drawing.Size(304, 402)
        Me.RadTextBox.TabIndex = 0
        Me.RadTextBox.TabStop = False
        '
        'ColumnWindow
        '
        Me.ColumnWindow.AutoScroll = True
        Me.ColumnWindow.Caption = Nothing
        Me.ColumnWindow.Controls.Add(Me.RadGridMeta)
        Me.ColumnWindow.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ColumnWindow.Location = New System.Drawing.Point(1, 24)
        Me.ColumnWindow.Name = "ColumnWindow"
        Me.ColumnWindow.PreviousDockState = Telerik.WinControls.UI.Docking.DockState.Docked
        Me.ColumnWindow.Size = New System.Drawing.Size(313, 492)
        Me.ColumnWindow.Text = "Columns"
        Me.ColumnWindow.ToolCaptionButtons = Telerik.WinControls.UI.Docking.ToolStripCaptionButtons.SystemMenu
        '
        'RadGridMeta
        '
        Me.RadGridMeta.AutoScroll = True
        Me.RadGridMeta.Dock = System.Windows.Forms.DockStyle.Fill
        Me.RadGridMeta.Location = New System.Drawing.Point(0, 0)
        Me.RadGridMeta.Margin = New System.Windows.Forms.Padding(0)
        Me.RadGridMeta.MasterTemplate.AllowAddNewRow = False
        Me.RadGridMeta.MasterTemplate.AllowCellContextMenu = False
        Me.RadGridMeta.MasterTemplate.AllowColumnChooser = False
        Me.RadGridMeta.MasterTemplate.AllowColumnHeaderContextMenu = False
        Me.RadGridMeta.MasterTemplate.AllowColumnReorder = False
        Me.RadGridMeta.MasterTemplate.AllowDeleteRow = False
        Me.RadGridMeta.MasterTemplate.AllowDragToGroup = False
        Me.RadGridMeta.MasterTemplate.AutoGenerateColumns = False
        Me.RadGridMeta.MasterTemplate.EnableGrouping = False
        Me.RadGridMeta.MasterTemplate.EnableSorting = False
        Me.RadGridMeta.MasterTemplate.MultiSelect = True
        Me.RadGridMeta.MasterTemplate.ViewDefinition = TableViewDefinition1
        Me.RadGridMeta.Name = "RadGridMeta"
        Me.RadGridMeta.Size = New System.Drawing.Size(313, 492)
        Me.RadGridMeta.TabIndex = 1
        '
        'ToolWindow
        '
        Me.ToolWindow.Caption = Nothing
        Me.ToolWindow.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ToolWindow.Location = New System.Drawing.Point(1, 24)
        Me.ToolWindow.Margin = New System.Windows.Forms.Padding(0)
        Me.ToolWindow.Name = "ToolWindow"
        Me.ToolWindow.PreviousDockState = Telerik.WinControls.UI.Docking.DockState.Docked
        Me.ToolWindow.Size = New System.Drawing.Size(354, 582)
        Me.ToolWindow.Text = "Tools"
        Me.ToolWindow.ToolCaptionButtons = Telerik.WinControls.UI.Docking.ToolStripCaptionButtons.SystemMenu
        '
        'ImageWindow
        '
        Me.ImageWindow.Caption = Nothing
        Me.ImageWindow.Controls.Add(Me.PictureBox)
        Me.ImageWindow.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ImageWindow.Location = New System.Drawing.Point(1, 24)
        Me.ImageWindow.Name = "ImageWindow"
        Me.ImageWindow.PreviousDockState = Telerik.WinControls.UI.Docking.DockState.Docked
        Me.ImageWindow.Size = New System.Drawing.Size(357, 612)
        Me.ImageWindow.Text = "Image"
        Me.ImageWindow.ToolCaptionButtons = Telerik.WinControls.UI.Docking.ToolStripCaptionButtons.SystemMenu
        '
        'PictureBox
        '
        Me.PictureBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PictureBox.Location = New System.Drawing.Point(0, 0)
        Me.PictureBox.Name = "PictureBox"
        Me.PictureBox.Size = New System.Drawing.Size(357, 612)
        Me.PictureBox.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox.TabIndex = 1
        Me.PictureBox.TabStop = False
        '
        'PDFWindow
        '
        Me.PDFWindow.Caption = Nothing
        Me.PDFWindow.Controls.Add(Me.TableLayoutPanel1)
        Me.PDFWindow.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PDFWindow.Location = New System.Drawing.Point(1, 24)
        Me.PDFWindow.Name = "PDFWindow"
        Me.PDFWindow.PreviousDockState = Telerik.WinControls.UI.Docking.DockState.Docked
        Me.PDFWindow.Size = New System.Drawing.Size(354, 582)
        Me.PDFWindow.Text = "PDF"
        Me.PDFWindow.ToolCaptionButtons = Telerik.WinControls.UI.Docking.ToolStripCaptionButtons.SystemMenu
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 1
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.PDFViewer, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.PDFNavigator, 0, 0)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Margin = New System.Windows.Forms.Padding(0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 2
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 38.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(354, 582)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'PDFViewer
        '
        Me.PDFViewer.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PDFViewer.Location = New System.Drawing.Point(0, 38)
        Me.PDFViewer.Margin = New System.Windows.Forms.Padding(0)
        Me.PDFViewer.Name = "PDFViewer"
        Me.PDFViewer.Size = New System.Drawing.Size(354, 544)
        Me.PDFViewer.TabIndex = 0
        Me.PDFViewer.ThumbnailsScaleFactor = 0.15!
        '
        'PDFNavigator
        '
        Me.PDFNavigator.AssociatedViewer = Me.PDFViewer
        Me.PDFNavigator.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PDFNavigator.Location = New System.Drawing.Point(0, 0)
        Me.PDFNavigator.Margin = New System.Windows.Forms.Padding(0)
        Me.PDFNavigator.Name = "PDFNavigator"
        Me.PDFNavigator.Size = New System.Drawing.Size(354, 38)
        Me.PDFNavigator.TabIndex = 1
        '
        'WebWindow
        '
        Me.WebWindow.Caption = Nothing
        Me.WebWindow.Controls.Add(Me.WebBrowser)
        Me.WebWindow.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WebWindow.Location = New System.Drawing.Point(1, 24)
        Me.WebWindow.Name = "WebWindow"
        Me.WebWindow.PreviousDockState = Telerik.WinControls.UI.Docking.DockState.Docked
        Me.WebWindow.Size = New System.Drawing.Size(354, 582)
        Me.WebWindow.Text = "Web"
        Me.WebWindow.ToolCaptionButtons = Telerik.WinControls.UI.Docking.ToolStripCaptionButtons.SystemMenu
        '
        'WebBrowser
        '
        Me.WebBrowser.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WebBrowser.Location = New System.Drawing.Point(0, 0)
        Me.WebBrowser.MinimumSize = New System.Drawing.Size(20, 20)
        Me.WebBrowser.Name = "WebBrowser"
        Me.WebBrowser.Size = New System.Drawing.Size(354, 582)
        Me.WebBrowser.TabIndex = 0
        '
        'DocumentContainer
        '
        Me.DocumentContainer.Collapsed = True
        Me.DocumentContainer.Name = "DocumentContainer"
        '
        '
        '
        Me.DocumentContainer.RootElement.MinSize = New System.Drawing.Size(0, 0)
        Me.DocumentContainer.SizeInfo.SizeMode = Telerik.WinControls.UI.Docking.SplitPanelSizeMode.Fill
        Me.DocumentContainer.TabIndex = 13
        '
        'ToolTabStrip3
        '
        Me.ToolTabStrip3.CanUpdateChildIndex = True
        Me.ToolTabStrip3.Location = New System.Drawing.Point(0, 0)
        Me.ToolTabStrip3.Name = "ToolTabStrip3"
        '
        '
        '
        Me.ToolTabStrip3.RootElement.MinSize = New System.Drawing.Size(25, 25)
        Me.ToolTabStrip3.SelectedIndex = 0
        Me.ToolTabStrip3.Size = New System.Drawing.Size(200, 200)
        Me.ToolTabStrip3.SizeInfo.AutoSizeScale = New System.Drawing.SizeF(-0.1309524!, 0.0!)
        Me.ToolTabStrip3.SizeInfo.SplitterCorrection = New System.Drawing.Size(56, 0)
        Me.ToolTabStrip3.TabIndex = 0
        Me.ToolTabStrip3.TabStop = False
        '
        'ToolTabStrip5
        '
        Me.ToolTabStrip5.CanUpdateChildIndex = True
        Me.ToolTabStrip5.Location = New System.Drawing.Point(0, 0)
        Me.ToolTabStrip5.Name = "ToolTabStrip5"
        '
        '
        '
        Me.ToolTabStrip5.RootElement.MinSize = New System.Drawing.Size(25, 25)
        Me.ToolTabStrip5.SelectedIndex = 0
        Me.ToolTabStrip5.Size = New System.Drawing.Size(200, 200)
        Me.ToolTabStrip5.SizeInfo.AutoSizeScale = New System.Drawing.SizeF(0.1855159!, 0.0!)
        Me.ToolTabStrip5.SizeInfo.SplitterCorrection = New System.Drawing.Size(188, 0)
        Me.ToolTabStrip5.TabIndex = 0
        Me.ToolTabStrip5.TabStop = False
        '
        'ToolTabStrip4
        '
        Me.ToolTabStrip4.CanUpdateChildIndex = True
        Me.ToolTabStrip4.Location = New System.Drawing.Point(0, 0)
        Me.ToolTabStrip4.Name = "ToolTabStrip4"
        '
        '
        '
        Me.ToolTabStrip4.RootElement.MinSize = New System.Drawing.Size(25, 25)
        Me.ToolTabStrip4.SelectedIndex = 0
        Me.ToolTabStrip4.Size = New System.Drawing.Size(200, 200)
        Me.ToolTabStrip4.SizeInfo.AutoSizeScale = New System.Drawing.SizeF(0.1855159!, 0.0!)
        Me.ToolTabStrip4.SizeInfo.SplitterCorrection = New System.Drawing.Size(188, 0)
        Me.ToolTabStrip4.TabIndex = 0
        Me.ToolTabStrip4.TabStop = False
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
        Me.ToolTabStrip6.SizeInfo.AutoSizeScale = New System.Drawing.SizeF(0.1855159!, 0.0!)
        Me.ToolTabStrip6.SizeInfo.SplitterCorrection = New System.Drawing.Size(188, 0)
        Me.ToolTabStrip6.TabIndex = 0
        Me.ToolTabStrip6.TabStop = False
        '
        'ToolTabStrip7
        '
        Me.ToolTabStrip7.CanUpdateChildIndex = True
        Me.ToolTabStrip7.Location = New System.Drawing.Point(0, 0)
        Me.ToolTabStrip7.Name = "ToolTabStrip7"
        '
        '
        '
        Me.ToolTabStrip7.RootElement.MinSize = New System.Drawing.Size(25, 25)
        Me.ToolTabStrip7.SelectedIndex = 0
        Me.ToolTabStrip7.Size = New System.Drawing.Size(200, 200)
        Me.ToolTabStrip7.SizeInfo.AutoSizeScale = New System.Drawing.SizeF(0.1855159!, 0.0!)
        Me.ToolTabStrip7.SizeInfo.SplitterCorrection = New System.Drawing.Size(188, 0)
        Me.ToolTabStrip7.TabIndex = 0
        Me.ToolTabStrip7.TabStop = False
        '
        'ToolTabStrip8
        '
        Me.ToolTabStrip8.CanUpdateChildIndex = True
        Me.ToolTabStrip8.Location = New System.Drawing.Point(0, 0)
        Me.ToolTabStrip8.Name = "ToolTabStrip8"
        '
        '
        '
        Me.ToolTabStrip8.RootElement.MinSize = New System.Drawing.Size(25, 25)
        Me.ToolTabStrip8.SelectedIndex = 0
        Me.ToolTabStrip8.Size = New System.Drawing.Size(200, 200)
        Me.ToolTabStrip8.SizeInfo.AutoSizeScale = New System.Drawing.SizeF(0.05434781!, 0.0!)
        Me.ToolTabStrip8.SizeInfo.SplitterCorrection = New System.Drawing.Size(55, 0)
        Me.ToolTabStrip8.TabIndex = 0
        Me.ToolTabStrip8.TabStop = False
        '
        'ToolTabStrip2
        '
        Me.ToolTabStrip2.CanUpdateChildIndex = True
        Me.ToolTabStrip2.Location = New System.Drawing.Point(0, 0)
        Me.ToolTabStrip2.Name = "ToolTabStrip2"
        '
        '
        '
        Me.ToolTabStrip2.RootElement.MinSize = New System.Drawing.Size(25, 25)
        Me.ToolTabStrip2.SelectedIndex = 0
        Me.ToolTabStrip2.Size = New System.Drawing.Size(200, 200)
        Me.ToolTabStrip2.SizeInfo.AutoSizeScale = New System.Drawing.SizeF(0.05434781!, -0.08888889!)
        Me.ToolTabStrip2.SizeInfo.SplitterCorrection = New System.Drawing.Size(55, -48)
        Me.ToolTabStrip2.TabIndex = 0
        Me.ToolTabStrip2.TabStop = False
        '
        'radPrintDocument
        '
        Me.radPrintDocument.AssociatedObject = Me.RadGrid
        Me.radPrintDocument.FooterFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.radPrintDocument.HeaderFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        RadPrintWatermark2.Pages = Nothing
        RadPrintWatermark2.Text = Nothing
        Me.radPrintDocument.Watermark = RadPrintWatermark2
        '
        'ToolTabStrip10
        '
        Me.ToolTabStrip10.CanUpdateChildIndex = True
        Me.ToolTabStrip10.Location = New System.Drawing.Point(0, 0)
        Me.ToolTabStrip10.Name = "ToolTabStrip10"
        '
        '
        '
        Me.ToolTabStrip10.RootElement.MinSize = New System.Drawing.Size(25, 25)
        Me.ToolTabStrip10.SelectedIndex = 0
        Me.ToolTabStrip10.Size = New System.Drawing.Size(200, 200)
        Me.ToolTabStrip10.SizeInfo.AutoSizeScale = New System.Drawing.SizeF(-0.1374269!, 0.08888889!)
        Me.ToolTabStrip10.SizeInfo.SplitterCorrection = New System.Drawing.Size(40, 48)
        Me.ToolTabStrip10.TabIndex = 0
        Me.ToolTabStrip10.TabStop = False
        '
        'ToolTabStrip12
        '
        Me.ToolTabStrip12.CanUpdateChildIndex = True
        Me.ToolTabStrip12.Location = New System.Drawing.Point(0, 0)
        Me.ToolTabStrip12.Name = "ToolTabStrip12"
        '
        '
        '
        Me.ToolTabStrip12.RootElement.MinSize = New System.Drawing.Size(25, 25)
        Me.ToolTabStrip12.SelectedIndex = 0
        Me.ToolTabStrip12.Size = New System.Drawing.Size(200, 200)
        Me.ToolTabStrip12.SizeInfo.AutoSizeScale = New System.Drawing.SizeF(-0.1374269!, -0.2707424!)
        Me.ToolTabStrip12.SizeInfo.SplitterCorrection = New System.Drawing.Size(40, -35)
        Me.ToolTabStrip12.TabIndex = 0
        Me.ToolTabStrip12.TabStop = False
        '
        'FormData
        '
        Me.AllowDrop = True
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Transparent
        Me.ClientSize = New System.Drawing.Size(923, 702)
        Me.Controls.Add(Me.RadDock)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.Name = "FormData"
        Me.RootElement.ApplyShapeToControl = True
        Me.Text = "FormData"
        CType(Me.RadDock, System.ComponentModel.ISupportInitialize).EndInit()
        Me.RadDock.ResumeLayout(False)
        Me.DetailWindow.ResumeLayout(False)
        CType(Me.PropertyGridValues, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ToolTabStrip1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolTabStrip1.ResumeLayout(False)
        Me.DGWindow.ResumeLayout(False)
        Me.DGWindow.PerformLayout()
        CType(Me.RadBindingNavigator1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RadGrid.MasterTemplate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RadGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.FormDataMenuStrip.ResumeLayout(False)
        Me.FormDataMenuStrip.PerformLayout()
        CType(Me.ToolTabStrip9, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolTabStrip9.ResumeLayout(False)
        Me.EditorWindow.ResumeLayout(False)
        CType(Me.RadTextBox, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ColumnWindow.ResumeLayout(False)
        CType(Me.RadGridMeta.MasterTemplate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RadGridMeta, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ImageWindow.ResumeLayout(False)
        CType(Me.PictureBox, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PDFWindow.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        CType(Me.PDFViewer, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PDFNavigator, System.ComponentModel.ISupportInitialize).EndInit()
        Me.WebWindow.ResumeLayout(False)
        CType(Me.DocumentContainer, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ToolTabStrip3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ToolTabStrip5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ToolTabStrip4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ToolTabStrip6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ToolTabStrip7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ToolTabStrip8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ToolTabStrip2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ToolTabStrip10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ToolTabStrip12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class
