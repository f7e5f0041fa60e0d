Partial Class FormSQLManager
    Inherits Telerik.WinControls.UI.RadForm

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim GridViewTextBoxColumn6 As Telerik.WinControls.UI.GridViewTextBoxColumn = New Telerik.WinControls.UI.GridViewTextBoxColumn()
        Dim GridViewTextBoxColumn7 As Telerik.WinControls.UI.GridViewTextBoxColumn = New Telerik.WinControls.UI.GridViewTextBoxColumn()
        Dim GridViewComboBoxColumn2 As Telerik.WinControls.UI.GridViewComboBoxColumn = New Telerik.WinControls.UI.GridViewComboBoxColumn()
        Dim GridViewTextBoxColumn8 As Telerik.WinControls.UI.GridViewTextBoxColumn = New Telerik.WinControls.UI.GridViewTextBoxColumn()
        Dim GridViewTextBoxColumn9 As Telerik.WinControls.UI.GridViewTextBoxColumn = New Telerik.WinControls.UI.GridViewTextBoxColumn()
        Dim GridViewCheckBoxColumn2 As Telerik.WinControls.UI.GridViewCheckBoxColumn = New Telerik.WinControls.UI.GridViewCheckBoxColumn()
        Dim GridViewCheckBoxColumn3 As Telerik.WinControls.UI.GridViewCheckBoxColumn = New Telerik.WinControls.UI.GridViewCheckBoxColumn()
        Dim GridViewCheckBoxColumn4 As Telerik.WinControls.UI.GridViewCheckBoxColumn = New Telerik.WinControls.UI.GridViewCheckBoxColumn()
        Dim GridViewCheckBoxColumn5 As Telerik.WinControls.UI.GridViewCheckBoxColumn = New Telerik.WinControls.UI.GridViewCheckBoxColumn()
        Dim GridViewCheckBoxColumn6 As Telerik.WinControls.UI.GridViewCheckBoxColumn = New Telerik.WinControls.UI.GridViewCheckBoxColumn()
        Dim GridViewCheckBoxColumn7 As Telerik.WinControls.UI.GridViewCheckBoxColumn = New Telerik.WinControls.UI.GridViewCheckBoxColumn()
        Dim GridViewTextBoxColumn10 As Telerik.WinControls.UI.GridViewTextBoxColumn = New Telerik.WinControls.UI.GridViewTextBoxColumn()
        Dim GridViewTextBoxColumn11 As Telerik.WinControls.UI.GridViewTextBoxColumn = New Telerik.WinControls.UI.GridViewTextBoxColumn()
        Dim GridViewTextBoxColumn12 As Telerik.WinControls.UI.GridViewTextBoxColumn = New Telerik.WinControls.UI.GridViewTextBoxColumn()
        Dim GridViewTextBoxColumn13 As Telerik.WinControls.UI.GridViewTextBoxColumn = New Telerik.WinControls.UI.GridViewTextBoxColumn()
        Dim GridViewCheckBoxColumn8 As Telerik.WinControls.UI.GridViewCheckBoxColumn = New Telerik.WinControls.UI.GridViewCheckBoxColumn()
        Dim GridViewCheckBoxColumn9 As Telerik.WinControls.UI.GridViewCheckBoxColumn = New Telerik.WinControls.UI.GridViewCheckBoxColumn()
        Dim GridViewCheckBoxColumn10 As Telerik.WinControls.UI.GridViewCheckBoxColumn = New Telerik.WinControls.UI.GridViewCheckBoxColumn()
        Dim GridViewComboBoxColumn3 As Telerik.WinControls.UI.GridViewComboBoxColumn = New Telerik.WinControls.UI.GridViewComboBoxColumn()
        Dim TableViewDefinition3 As Telerik.WinControls.UI.TableViewDefinition = New Telerik.WinControls.UI.TableViewDefinition()
        Dim GridViewTextBoxColumn14 As Telerik.WinControls.UI.GridViewTextBoxColumn = New Telerik.WinControls.UI.GridViewTextBoxColumn()
        Dim GridViewTextBoxColumn15 As Telerik.WinControls.UI.GridViewTextBoxColumn = New Telerik.WinControls.UI.GridViewTextBoxColumn()
        Dim GridViewTextBoxColumn16 As Telerik.WinControls.UI.GridViewTextBoxColumn = New Telerik.WinControls.UI.GridViewTextBoxColumn()
        Dim GridViewTextBoxColumn17 As Telerik.WinControls.UI.GridViewTextBoxColumn = New Telerik.WinControls.UI.GridViewTextBoxColumn()
        Dim GridViewTextBoxColumn18 As Telerik.WinControls.UI.GridViewTextBoxColumn = New Telerik.WinControls.UI.GridViewTextBoxColumn()
        Dim GridViewCheckBoxColumn11 As Telerik.WinControls.UI.GridViewCheckBoxColumn = New Telerik.WinControls.UI.GridViewCheckBoxColumn()
        Dim GridViewComboBoxColumn4 As Telerik.WinControls.UI.GridViewComboBoxColumn = New Telerik.WinControls.UI.GridViewComboBoxColumn()
        Dim TableViewDefinition4 As Telerik.WinControls.UI.TableViewDefinition = New Telerik.WinControls.UI.TableViewDefinition()
        Dim GridViewTextBoxColumn19 As Telerik.WinControls.UI.GridViewTextBoxColumn = New Telerik.WinControls.UI.GridViewTextBoxColumn()
        Dim GridViewTextBoxColumn20 As Telerik.WinControls.UI.GridViewTextBoxColumn = New Telerik.WinControls.UI.GridViewTextBoxColumn()
        Dim GridViewTextBoxColumn21 As Telerik.WinControls.UI.GridViewTextBoxColumn = New Telerik.WinControls.UI.GridViewTextBoxColumn()
        Dim GridViewTextBoxColumn22 As Telerik.WinControls.UI.GridViewTextBoxColumn = New Telerik.WinControls.UI.GridViewTextBoxColumn()
        Dim GridViewTextBoxColumn23 As Telerik.WinControls.UI.GridViewTextBoxColumn = New Telerik.WinControls.UI.GridViewTextBoxColumn()
        Dim GridViewComboBoxColumn5 As Telerik.WinControls.UI.GridViewComboBoxColumn = New Telerik.WinControls.UI.GridViewComboBoxColumn()
        Dim TableViewDefinition5 As Telerik.WinControls.UI.TableViewDefinition = New Telerik.WinControls.UI.TableViewDefinition()
        Dim GridViewTextBoxColumn24 As Telerik.WinControls.UI.GridViewTextBoxColumn = New Telerik.WinControls.UI.GridViewTextBoxColumn()
        Dim GridViewTextBoxColumn25 As Telerik.WinControls.UI.GridViewTextBoxColumn = New Telerik.WinControls.UI.GridViewTextBoxColumn()
        Dim GridViewTextBoxColumn26 As Telerik.WinControls.UI.GridViewTextBoxColumn = New Telerik.WinControls.UI.GridViewTextBoxColumn()
        Dim GridViewCheckBoxColumn12 As Telerik.WinControls.UI.GridViewCheckBoxColumn = New Telerik.WinControls.UI.GridViewCheckBoxColumn()
        Dim GridViewCheckBoxColumn13 As Telerik.WinControls.UI.GridViewCheckBoxColumn = New Telerik.WinControls.UI.GridViewCheckBoxColumn()
        Dim GridViewCheckBoxColumn14 As Telerik.WinControls.UI.GridViewCheckBoxColumn = New Telerik.WinControls.UI.GridViewCheckBoxColumn()
        Dim GridViewTextBoxColumn27 As Telerik.WinControls.UI.GridViewTextBoxColumn = New Telerik.WinControls.UI.GridViewTextBoxColumn()
        Dim GridViewTextBoxColumn28 As Telerik.WinControls.UI.GridViewTextBoxColumn = New Telerik.WinControls.UI.GridViewTextBoxColumn()
        Dim GridViewTextBoxColumn29 As Telerik.WinControls.UI.GridViewTextBoxColumn = New Telerik.WinControls.UI.GridViewTextBoxColumn()
        Dim GridViewTextBoxColumn30 As Telerik.WinControls.UI.GridViewTextBoxColumn = New Telerik.WinControls.UI.GridViewTextBoxColumn()
        Dim GridViewTextBoxColumn31 As Telerik.WinControls.UI.GridViewTextBoxColumn = New Telerik.WinControls.UI.GridViewTextBoxColumn()
        Dim GridViewTextBoxColumn32 As Telerik.WinControls.UI.GridViewTextBoxColumn = New Telerik.WinControls.UI.GridViewTextBoxColumn()
        Dim GridViewTextBoxColumn33 As Telerik.WinControls.UI.GridViewTextBoxColumn = New Telerik.WinControls.UI.GridViewTextBoxColumn()
        Dim GridViewTextBoxColumn34 As Telerik.WinControls.UI.GridViewTextBoxColumn = New Telerik.WinControls.UI.GridViewTextBoxColumn()
        Dim GridViewTextBoxColumn35 As Telerik.WinControls.UI.GridViewTextBoxColumn = New Telerik.WinControls.UI.GridViewTextBoxColumn()
        Dim GridViewTextBoxColumn36 As Telerik.WinControls.UI.GridViewTextBoxColumn = New Telerik.WinControls.UI.GridViewTextBoxColumn()
        Dim GridViewTextBoxColumn37 As Telerik.WinControls.UI.GridViewTextBoxColumn = New Telerik.WinControls.UI.GridViewTextBoxColumn()
        Dim GridViewTextBoxColumn38 As Telerik.WinControls.UI.GridViewTextBoxColumn = New Telerik.WinControls.UI.GridViewTextBoxColumn()
        Dim GridViewTextBoxColumn39 As Telerik.WinControls.UI.GridViewTextBoxColumn = New Telerik.WinControls.UI.GridViewTextBoxColumn()
        Dim GridViewTextBoxColumn40 As Telerik.WinControls.UI.GridViewTextBoxColumn = New Telerik.WinControls.UI.GridViewTextBoxColumn()
        Dim GridViewTextBoxColumn41 As Telerik.WinControls.UI.GridViewTextBoxColumn = New Telerik.WinControls.UI.GridViewTextBoxColumn()
        Dim GridViewTextBoxColumn42 As Telerik.WinControls.UI.GridViewTextBoxColumn = New Telerik.WinControls.UI.GridViewTextBoxColumn()
        Dim GridViewTextBoxColumn43 As Telerik.WinControls.UI.GridViewTextBoxColumn = New Telerik.WinControls.UI.GridViewTextBoxColumn()
        Dim GridViewTextBoxColumn44 As Telerik.WinControls.UI.GridViewTextBoxColumn = New Telerik.WinControls.UI.GridViewTextBoxColumn()
        Dim GridViewTextBoxColumn45 As Telerik.WinControls.UI.GridViewTextBoxColumn = New Telerik.WinControls.UI.GridViewTextBoxColumn()
        Dim GridViewTextBoxColumn46 As Telerik.WinControls.UI.GridViewTextBoxColumn = New Telerik.WinControls.UI.GridViewTextBoxColumn()
        Dim GridViewCheckBoxColumn15 As Telerik.WinControls.UI.GridViewCheckBoxColumn = New Telerik.WinControls.UI.GridViewCheckBoxColumn()
        Dim GridViewTextBoxColumn47 As Telerik.WinControls.UI.GridViewTextBoxColumn = New Telerik.WinControls.UI.GridViewTextBoxColumn()
        Dim GridViewComboBoxColumn6 As Telerik.WinControls.UI.GridViewComboBoxColumn = New Telerik.WinControls.UI.GridViewComboBoxColumn()
        Dim TableViewDefinition6 As Telerik.WinControls.UI.TableViewDefinition = New Telerik.WinControls.UI.TableViewDefinition()
        Dim GridViewTextBoxColumn48 As Telerik.WinControls.UI.GridViewTextBoxColumn = New Telerik.WinControls.UI.GridViewTextBoxColumn()
        Dim GridViewCheckBoxColumn16 As Telerik.WinControls.UI.GridViewCheckBoxColumn = New Telerik.WinControls.UI.GridViewCheckBoxColumn()
        Dim GridViewCheckBoxColumn17 As Telerik.WinControls.UI.GridViewCheckBoxColumn = New Telerik.WinControls.UI.GridViewCheckBoxColumn()
        Dim GridViewCheckBoxColumn18 As Telerik.WinControls.UI.GridViewCheckBoxColumn = New Telerik.WinControls.UI.GridViewCheckBoxColumn()
        Dim GridViewCheckBoxColumn19 As Telerik.WinControls.UI.GridViewCheckBoxColumn = New Telerik.WinControls.UI.GridViewCheckBoxColumn()
        Dim GridViewCheckBoxColumn20 As Telerik.WinControls.UI.GridViewCheckBoxColumn = New Telerik.WinControls.UI.GridViewCheckBoxColumn()
        Dim GridViewComboBoxColumn7 As Telerik.WinControls.UI.GridViewComboBoxColumn = New Telerik.WinControls.UI.GridViewComboBoxColumn()
        Dim TableViewDefinition7 As Telerik.WinControls.UI.TableViewDefinition = New Telerik.WinControls.UI.TableViewDefinition()
        Dim GridViewTextBoxColumn49 As Telerik.WinControls.UI.GridViewTextBoxColumn = New Telerik.WinControls.UI.GridViewTextBoxColumn()
        Dim GridViewTextBoxColumn50 As Telerik.WinControls.UI.GridViewTextBoxColumn = New Telerik.WinControls.UI.GridViewTextBoxColumn()
        Dim GridViewTextBoxColumn51 As Telerik.WinControls.UI.GridViewTextBoxColumn = New Telerik.WinControls.UI.GridViewTextBoxColumn()
        Dim GridViewTextBoxColumn52 As Telerik.WinControls.UI.GridViewTextBoxColumn = New Telerik.WinControls.UI.GridViewTextBoxColumn()
        Dim GridViewTextBoxColumn53 As Telerik.WinControls.UI.GridViewTextBoxColumn = New Telerik.WinControls.UI.GridViewTextBoxColumn()
        Dim GridViewCheckBoxColumn21 As Telerik.WinControls.UI.GridViewCheckBoxColumn = New Telerik.WinControls.UI.GridViewCheckBoxColumn()
        Dim GridViewComboBoxColumn8 As Telerik.WinControls.UI.GridViewComboBoxColumn = New Telerik.WinControls.UI.GridViewComboBoxColumn()
        Dim GridViewComboBoxColumn9 As Telerik.WinControls.UI.GridViewComboBoxColumn = New Telerik.WinControls.UI.GridViewComboBoxColumn()
        Dim GridViewComboBoxColumn10 As Telerik.WinControls.UI.GridViewComboBoxColumn = New Telerik.WinControls.UI.GridViewComboBoxColumn()
        Dim GridViewTextBoxColumn54 As Telerik.WinControls.UI.GridViewTextBoxColumn = New Telerik.WinControls.UI.GridViewTextBoxColumn()
        Dim GridViewTextBoxColumn55 As Telerik.WinControls.UI.GridViewTextBoxColumn = New Telerik.WinControls.UI.GridViewTextBoxColumn()
        Dim GridViewTextBoxColumn56 As Telerik.WinControls.UI.GridViewTextBoxColumn = New Telerik.WinControls.UI.GridViewTextBoxColumn()
        Dim GridViewTextBoxColumn57 As Telerik.WinControls.UI.GridViewTextBoxColumn = New Telerik.WinControls.UI.GridViewTextBoxColumn()
        Dim GridViewTextBoxColumn58 As Telerik.WinControls.UI.GridViewTextBoxColumn = New Telerik.WinControls.UI.GridViewTextBoxColumn()
        Dim GridViewTextBoxColumn59 As Telerik.WinControls.UI.GridViewTextBoxColumn = New Telerik.WinControls.UI.GridViewTextBoxColumn()
        Dim GridViewTextBoxColumn60 As Telerik.WinControls.UI.GridViewTextBoxColumn = New Telerik.WinControls.UI.GridViewTextBoxColumn()
        Dim GridViewTextBoxColumn61 As Telerik.WinControls.UI.GridViewTextBoxColumn = New Telerik.WinControls.UI.GridViewTextBoxColumn()
        Dim GridViewTextBoxColumn62 As Telerik.WinControls.UI.GridViewTextBoxColumn = New Telerik.WinControls.UI.GridViewTextBoxColumn()
        Dim GridViewTextBoxColumn63 As Telerik.WinControls.UI.GridViewTextBoxColumn = New Telerik.WinControls.UI.GridViewTextBoxColumn()
        Dim GridViewTextBoxColumn64 As Telerik.WinControls.UI.GridViewTextBoxColumn = New Telerik.WinControls.UI.GridViewTextBoxColumn()
        Dim GridViewTextBoxColumn65 As Telerik.WinControls.UI.GridViewTextBoxColumn = New Telerik.WinControls.UI.GridViewTextBoxColumn()
        Dim GridViewTextBoxColumn66 As Telerik.WinControls.UI.GridViewTextBoxColumn = New Telerik.WinControls.UI.GridViewTextBoxColumn()
        Dim GridViewTextBoxColumn67 As Telerik.WinControls.UI.GridViewTextBoxColumn = New Telerik.WinControls.UI.GridViewTextBoxColumn()
        Dim GridViewTextBoxColumn68 As Telerik.WinControls.UI.GridViewTextBoxColumn = New Telerik.WinControls.UI.GridViewTextBoxColumn()
        Dim GridViewTextBoxColumn69 As Telerik.WinControls.UI.GridViewTextBoxColumn = New Telerik.WinControls.UI.GridViewTextBoxColumn()
        Dim GridViewTextBoxColumn70 As Telerik.WinControls.UI.GridViewTextBoxColumn = New Telerik.WinControls.UI.GridViewTextBoxColumn()
        Dim GridViewTextBoxColumn71 As Telerik.WinControls.UI.GridViewTextBoxColumn = New Telerik.WinControls.UI.GridViewTextBoxColumn()
        Dim GridViewTextBoxColumn72 As Telerik.WinControls.UI.GridViewTextBoxColumn = New Telerik.WinControls.UI.GridViewTextBoxColumn()
        Dim GridViewTextBoxColumn73 As Telerik.WinControls.UI.GridViewTextBoxColumn = New Telerik.WinControls.UI.GridViewTextBoxColumn()
        Dim GridViewTextBoxColumn74 As Telerik.WinControls.UI.GridViewTextBoxColumn = New Telerik.WinControls.UI.GridViewTextBoxColumn()
        Dim GridViewTextBoxColumn75 As Telerik.WinControls.UI.GridViewTextBoxColumn = New Telerik.WinControls.UI.GridViewTextBoxColumn()
        Dim GridViewCheckBoxColumn22 As Telerik.WinControls.UI.GridViewCheckBoxColumn = New Telerik.WinControls.UI.GridViewCheckBoxColumn()
        Dim GridViewCheckBoxColumn23 As Telerik.WinControls.UI.GridViewCheckBoxColumn = New Telerik.WinControls.UI.GridViewCheckBoxColumn()
        Dim GridViewTextBoxColumn76 As Telerik.WinControls.UI.GridViewTextBoxColumn = New Telerik.WinControls.UI.GridViewTextBoxColumn()
        Dim GridViewTextBoxColumn77 As Telerik.WinControls.UI.GridViewTextBoxColumn = New Telerik.WinControls.UI.GridViewTextBoxColumn()
        Dim TableViewDefinition8 As Telerik.WinControls.UI.TableViewDefinition = New Telerik.WinControls.UI.TableViewDefinition()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormSQLManager))
        Me.RadDock = New Telerik.WinControls.UI.Docking.RadDock()
        Me.TableWindow = New Telerik.WinControls.UI.Docking.ToolWindow()
        Me.TableGrid = New Telerik.WinControls.UI.RadGridView()
        Me.ToolTabStrip3 = New Telerik.WinControls.UI.Docking.ToolTabStrip()
        Me.DatabaseTreeWindow = New Telerik.WinControls.UI.Docking.ToolWindow()
        Me.SearchBox = New Telerik.WinControls.UI.RadTextBox()
        Me.DatabaseTreeView = New Telerik.WinControls.UI.RadTreeView()
        Me.RadSplitContainer1 = New Telerik.WinControls.UI.RadSplitContainer()
        Me.ToolTabStrip1 = New Telerik.WinControls.UI.Docking.ToolTabStrip()
        Me.TableListWindow = New Telerik.WinControls.UI.Docking.ToolWindow()
        Me.TableListGrid = New Telerik.WinControls.UI.RadGridView()
        Me.ViewListWindow = New Telerik.WinControls.UI.Docking.ToolWindow()
        Me.ViewListGrid = New Telerik.WinControls.UI.RadGridView()
        Me.ConstraintsWindow = New Telerik.WinControls.UI.Docking.ToolWindow()
        Me.ConstraintsGrid = New Telerik.WinControls.UI.RadGridView()
        Me.RoleListWindow = New Telerik.WinControls.UI.Docking.ToolWindow()
        Me.RoleListGrid = New Telerik.WinControls.UI.RadGridView()
        Me.SQLGridWindow = New Telerik.WinControls.UI.Docking.ToolWindow()
        Me.Splitter2 = New Telerik.WinControls.UI.RadSplitContainer()
        Me.SplitPanel2 = New Telerik.WinControls.UI.SplitPanel()
        Me.SQLGrid = New Telerik.WinControls.UI.RadGridView()
        Me.SplitPanel1 = New Telerik.WinControls.UI.SplitPanel()
        Me.PropertyGrid = New Telerik.WinControls.UI.RadPropertyGrid()
        Me.JoinWindow = New Telerik.WinControls.UI.Docking.ToolWindow()
        Me.RadSplitContainer2 = New Telerik.WinControls.UI.RadSplitContainer()
        Me.splitPanel2_Renamed = New Telerik.WinControls.UI.SplitPanel()
        Me.JoinTreeView = New Telerik.WinControls.UI.RadTreeView()
        Me.splitPanel1_Renamed = New Telerik.WinControls.UI.SplitPanel()
        Me.JoinPropertyGrid = New Telerik.WinControls.UI.RadPropertyGrid()
        Me.ParameterWindow = New Telerik.WinControls.UI.Docking.ToolWindow()
        Me.ToolTabStrip2 = New Telerik.WinControls.UI.Docking.ToolTabStrip()
        Me.SQLWindow = New Telerik.WinControls.UI.Docking.ToolWindow()
        Me.SQLTextBox = New Telerik.WinControls.UI.RadTextBox()
        Me.MessageWindow = New Telerik.WinControls.UI.Docking.ToolWindow()
        Me.MessageTextBox = New Telerik.WinControls.UI.RadTextBox()
        Me.DocumentContainer = New Telerik.WinControls.UI.Docking.DocumentContainer()
        Me.ToolTabStrip4 = New Telerik.WinControls.UI.Docking.ToolTabStrip()
        Me.OpenFileDialog = New System.Windows.Forms.OpenFileDialog()
        Me.SaveFileDialog = New System.Windows.Forms.SaveFileDialog()
        Me.ContextMenuTable = New Telerik.WinControls.UI.RadContextMenu(Me.components)
        Me.ReloadTableItem = New Telerik.WinControls.UI.RadMenuItem()
        Me.RemoveTableItem = New Telerik.WinControls.UI.RadMenuItem()
        Me.RadMenuSeparatorItem1 = New Telerik.WinControls.UI.RadMenuSeparatorItem()
        Me.SQLScriptTableItem = New Telerik.WinControls.UI.RadMenuItem()
        Me.CREATETableItem = New Telerik.WinControls.UI.RadMenuItem()
        Me.ALTERTableItem = New Telerik.WinControls.UI.RadMenuItem()
        Me.DROPTableItem = New Telerik.WinControls.UI.RadMenuItem()
        Me.RadMenuSeparatorItem4 = New Telerik.WinControls.UI.RadMenuSeparatorItem()
        Me.CREATETriggerItem = New Telerik.WinControls.UI.RadMenuItem()
        Me.RadMenuSeparatorItem5 = New Telerik.WinControls.UI.RadMenuSeparatorItem()
        Me.ScriptTableClassItem = New Telerik.WinControls.UI.RadMenuItem()
        Me.ContextMenuView = New Telerik.WinControls.UI.RadContextMenu(Me.components)
        Me.NewViewItem = New Telerik.WinControls.UI.RadMenuItem()
        Me.EditViewItem = New Telerik.WinControls.UI.RadMenuItem()
        Me.UpdateViewItem = New Telerik.WinControls.UI.RadMenuItem()
        Me.DeleteViewItem = New Telerik.WinControls.UI.RadMenuItem()
        Me.RadMenuSeparatorItem2 = New Telerik.WinControls.UI.RadMenuSeparatorItem()
        Me.ReloadViewItem = New Telerik.WinControls.UI.RadMenuItem()
        Me.RadMenuSeparatorItem3 = New Telerik.WinControls.UI.RadMenuSeparatorItem()
        Me.ScriptViewItem = New Telerik.WinControls.UI.RadMenuItem()
        Me.CREATEVIEWItem = New Telerik.WinControls.UI.RadMenuItem()
        Me.ALTERVIEWItem = New Telerik.WinControls.UI.RadMenuItem()
        Me.DROPVIEWItem = New Telerik.WinControls.UI.RadMenuItem()
        Me.bClearAll = New Telerik.WinControls.UI.RadButton()
        Me.bClearWhere = New Telerik.WinControls.UI.RadButton()
        Me.bExecute = New Telerik.WinControls.UI.RadButton()
        Me.bUpdateForm = New Telerik.WinControls.UI.RadButton()
        Me.bCancel = New Telerik.WinControls.UI.RadButton()
        Me.REORGANIZEIndexItem = New Telerik.WinControls.UI.RadMenuItem()
        CType(Me.RadDock, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.RadDock.SuspendLayout()
        Me.TableWindow.SuspendLayout()
        CType(Me.TableGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TableGrid.MasterTemplate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ToolTabStrip3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolTabStrip3.SuspendLayout()
        Me.DatabaseTreeWindow.SuspendLayout()
        CType(Me.SearchBox, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DatabaseTreeView, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RadSplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.RadSplitContainer1.SuspendLayout()
        CType(Me.ToolTabStrip1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolTabStrip1.SuspendLayout()
        Me.TableListWindow.SuspendLayout()
        CType(Me.TableListGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TableListGrid.MasterTemplate, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ViewListWindow.SuspendLayout()
        CType(Me.ViewListGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ViewListGrid.MasterTemplate, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ConstraintsWindow.SuspendLayout()
        CType(Me.ConstraintsGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ConstraintsGrid.MasterTemplate, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.RoleListWindow.SuspendLayout()
        CType(Me.RoleListGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RoleListGrid.MasterTemplate, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SQLGridWindow.SuspendLayout()
        CType(Me.Splitter2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Splitter2.SuspendLayout()
        CType(Me.SplitPanel2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitPanel2.SuspendLayout()
        CType(Me.SQLGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SQLGrid.MasterTemplate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SplitPanel1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitPanel1.SuspendLayout()
        CType(Me.PropertyGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.JoinWindow.SuspendLayout()
        CType(Me.RadSplitContainer2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.RadSplitContainer2.SuspendLayout()
        CType(Me.splitPanel2_Renamed, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.splitPanel2_Renamed.SuspendLayout()
        CType(Me.JoinTreeView, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.splitPanel1_Renamed, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.splitPanel1_Renamed.SuspendLayout()
        CType(Me.JoinPropertyGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ToolTabStrip2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolTabStrip2.SuspendLayout()
        Me.SQLWindow.SuspendLayout()
        CType(Me.SQLTextBox, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.MessageWindow.SuspendLayout()
        CType(Me.MessageTextBox, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DocumentContainer, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ToolTabStrip4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bClearAll, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bClearWhere, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bExecute, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bUpdateForm, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bCancel, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'RadDock
        '
        Me.RadDock.ActiveWindow = Me.DatabaseTreeWindow
        Me.RadDock.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RadDock.Controls.Add(Me.ToolTabStrip3)
        Me.RadDock.Controls.Add(Me.RadSplitContainer1)
        Me.RadDock.Controls.Add(Me.DocumentContainer)
        Me.RadDock.IsCleanUpTarget = True
        Me.RadDock.Location = New System.Drawing.Point(0, 0)
        Me.RadDock.MainDocumentContainer = Me.DocumentContainer
        Me.RadDock.MainDocumentContainerVisible = False
        Me.RadDock.Name = "RadDock"
        '
        '
        '
        Me.RadDock.RootElement.MinSize = New System.Drawing.Size(0, 0)
        Me.RadDock.Size = New System.Drawing.Size(1038, 472)
        Me.RadDock.SplitterWidth = 3
        Me.RadDock.TabIndex = 7
        Me.RadDock.TabStop = False
        Me.RadDock.ToolWindowInsertOrder = Telerik.WinControls.UI.Docking.DockWindowInsertOrder.ToBack
        '
        'TableWindow
        '
        Me.TableWindow.Caption = Nothing
        Me.TableWindow.Controls.Add(Me.TableGrid)
        Me.TableWindow.DocumentButtons = Telerik.WinControls.UI.Docking.DocumentStripButtons.None
        Me.TableWindow.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TableWindow.Location = New System.Drawing.Point(1, 2)
        Me.TableWindow.Name = "TableWindow"
        Me.TableWindow.PreviousDockState = Telerik.WinControls.UI.Docking.DockState.Docked
        Me.TableWindow.Size = New System.Drawing.Size(704, 222)
        Me.TableWindow.Text = "Table Columns"
        Me.TableWindow.ToolCaptionButtons = Telerik.WinControls.UI.Docking.ToolStripCaptionButtons.None
        '
        'TableGrid
        '
        Me.TableGrid.BeginEditMode = Telerik.WinControls.RadGridViewBeginEditMode.BeginEditProgrammatically
        Me.TableGrid.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableGrid.Location = New System.Drawing.Point(0, 0)
        '
        'TableGrid
        '
        Me.TableGrid.MasterTemplate.AddNewRowPosition = Telerik.WinControls.UI.SystemRowPosition.Bottom
        Me.TableGrid.MasterTemplate.AllowColumnReorder = False
        Me.TableGrid.MasterTemplate.AllowDeleteRow = False
        Me.TableGrid.MasterTemplate.AllowRowResize = False
        Me.TableGrid.MasterTemplate.AutoGenerateColumns = False
        GridViewTextBoxColumn6.FieldName = "Sequence"
        GridViewTextBoxColumn6.HeaderText = "Seq."
        GridViewTextBoxColumn6.HeaderTextAlignment = System.Drawing.ContentAlignment.MiddleLeft
        GridViewTextBoxColumn6.Name = "Sequence"
        GridViewTextBoxColumn6.TextAlignment = System.Drawing.ContentAlignment.MiddleRight
        GridViewTextBoxColumn6.Width = 40
        GridViewTextBoxColumn7.FieldName = "Column"
        GridViewTextBoxColumn7.HeaderText = "Column"
        GridViewTextBoxColumn7.HeaderTextAlignment = System.Drawing.ContentAlignment.MiddleLeft
        GridViewTextBoxColumn7.Name = "Column"
        GridViewTextBoxColumn7.Width = 140
        GridViewComboBoxColumn2.AllowFiltering = False
        GridViewComboBoxColumn2.AllowGroup = False
        GridViewComboBoxColumn2.FieldName = "Datatype"
        GridViewComboBoxColumn2.HeaderText = "Datatype"
        GridViewComboBoxColumn2.HeaderTextAlignment = System.Drawing.ContentAlignment.MiddleLeft
        GridViewComboBoxColumn2.Name = "Datatype"
        GridViewComboBoxColumn2.Width = 80
        GridViewTextBoxColumn8.FieldName = "Size"
        GridViewTextBoxColumn8.HeaderText = "Size"
        GridViewTextBoxColumn8.HeaderTextAlignment = System.Drawing.ContentAlignment.MiddleLeft
        GridViewTextBoxColumn8.Name = "Size"
        GridViewTextBoxColumn8.TextAlignment = System.Drawing.ContentAlignment.MiddleRight
        GridViewTextBoxColumn9.FieldName = "Precision"
        GridViewTextBoxColumn9.HeaderText = "Precision"
        GridViewTextBoxColumn9.HeaderTextAlignment = System.Drawing.ContentAlignment.MiddleLeft
        GridViewTextBoxColumn9.Name = "Precision"
        GridViewTextBoxColumn9.TextAlignment = System.Drawing.ContentAlignment.MiddleRight
        GridViewTextBoxColumn9.Width = 80
        GridViewCheckBoxColumn2.FieldName = "AutoNumber"
        GridViewCheckBoxColumn2.HeaderText = "AutoNumber?"
        GridViewCheckBoxColumn2.HeaderTextAlignment = System.Drawing.ContentAlignment.MiddleLeft
        GridViewCheckBoxColumn2.Name = "AutoNumber"
        GridViewCheckBoxColumn2.TextAlignment = System.Drawing.ContentAlignment.MiddleCenter
        GridViewCheckBoxColumn2.Width = 80
        GridViewCheckBoxColumn3.FieldName = "Key"
        GridViewCheckBoxColumn3.HeaderText = "Key?"
        GridViewCheckBoxColumn3.HeaderTextAlignment = System.Drawing.ContentAlignment.MiddleLeft
        GridViewCheckBoxColumn3.Name = "Key"
        GridViewCheckBoxColumn3.TextAlignment = System.Drawing.ContentAlignment.MiddleCenter
        GridViewCheckBoxColumn4.FieldName = "Index"
        GridViewCheckBoxColumn4.HeaderText = "Index?"
        GridViewCheckBoxColumn4.Name = "Index"
        GridViewCheckBoxColumn4.TextAlignment = System.Drawing.ContentAlignment.MiddleCenter
        GridViewCheckBoxColumn5.FieldName = "Mandatory"
        GridViewCheckBoxColumn5.HeaderText = "Mandatory?"
        GridViewCheckBoxColumn5.HeaderTextAlignment = System.Drawing.ContentAlignment.MiddleLeft
        GridViewCheckBoxColumn5.Name = "Mandatory"
        GridViewCheckBoxColumn5.TextAlignment = System.Drawing.ContentAlignment.MiddleCenter
        GridViewCheckBoxColumn5.Width = 80
        GridViewCheckBoxColumn6.FieldName = "Required"
        GridViewCheckBoxColumn6.HeaderText = "Required?"
        GridViewCheckBoxColumn6.HeaderTextAlignment = System.Drawing.ContentAlignment.MiddleLeft
        GridViewCheckBoxColumn6.Name = "Required"
        GridViewCheckBoxColumn6.TextAlignment = System.Drawing.ContentAlignment.MiddleCenter
        GridViewCheckBoxColumn7.FieldName = "Locked"
        GridViewCheckBoxColumn7.HeaderText = "Locked?"
        GridViewCheckBoxColumn7.HeaderTextAlignment = System.Drawing.ContentAlignment.MiddleLeft
        GridViewCheckBoxColumn7.Name = "Locked"
        GridViewCheckBoxColumn7.TextAlignment = System.Drawing.ContentAlignment.MiddleCenter
        GridViewTextBoxColumn10.FieldName = "Caption"
        GridViewTextBoxColumn10.HeaderText = "Caption"
        GridViewTextBoxColumn10.HeaderTextAlignment = System.Drawing.ContentAlignment.MiddleLeft
        GridViewTextBoxColumn10.Name = "Caption"
        GridViewTextBoxColumn10.Width = 140
        GridViewTextBoxColumn11.FieldName = "Description"
        GridViewTextBoxColumn11.HeaderText = "Description"
        GridViewTextBoxColumn11.HeaderTextAlignment = System.Drawing.ContentAlignment.MiddleLeft
        GridViewTextBoxColumn11.Name = "Description"
        GridViewTextBoxColumn11.Width = 200
        GridViewTextBoxColumn12.FieldName = "Unit"
        GridViewTextBoxColumn12.HeaderText = "Unit"
        GridViewTextBoxColumn12.HeaderTextAlignment = System.Drawing.ContentAlignment.MiddleLeft
        GridViewTextBoxColumn12.Name = "Unit"
        GridViewTextBoxColumn12.Width = 60
        GridViewTextBoxColumn13.FieldName = "DefaultValue"
        GridViewTextBoxColumn13.HeaderText = "Default Value"
        GridViewTextBoxColumn13.HeaderTextAlignment = System.Drawing.ContentAlignment.MiddleLeft
        GridViewTextBoxColumn13.Name = "DefaultValue"
        GridViewTextBoxColumn13.Width = 120
        GridViewCheckBoxColumn8.FieldName = "Internal"
        GridViewCheckBoxColumn8.HeaderText = "Internal?"
        GridViewCheckBoxColumn8.HeaderTextAlignment = System.Drawing.ContentAlignment.MiddleLeft
        GridViewCheckBoxColumn8.Name = "Internal"
        GridViewCheckBoxColumn8.TextAlignment = System.Drawing.ContentAlignment.MiddleCenter
        GridViewCheckBoxColumn9.FieldName = "Skip"
        GridViewCheckBoxColumn9.HeaderText = "Skip?"
        GridViewCheckBoxColumn9.HeaderTextAlignment = System.Drawing.ContentAlignment.MiddleLeft
        GridViewCheckBoxColumn9.Name = "Skip"
        GridViewCheckBoxColumn9.TextAlignment = System.Drawing.ContentAlignment.MiddleCenter
        GridViewCheckBoxColumn10.FieldName = "Remove"
        GridViewCheckBoxColumn10.HeaderText = "Remove?"
        GridViewCheckBoxColumn10.HeaderTextAlignment = System.Drawing.ContentAlignment.MiddleLeft
        GridViewCheckBoxColumn10.Name = "Remove"
        GridViewCheckBoxColumn10.TextAlignment = System.Drawing.ContentAlignment.MiddleCenter
        GridViewComboBoxColumn3.FieldName = "Status"
        GridViewComboBoxColumn3.HeaderText = "Status"
        GridViewComboBoxColumn3.HeaderTextAlignment = System.Drawing.ContentAlignment.MiddleLeft
        GridViewComboBoxColumn3.MinWidth = 40
        GridViewComboBoxColumn3.Name = "Status"
        GridViewComboBoxColumn3.TextAlignment = System.Drawing.ContentAlignment.MiddleCenter
        GridViewComboBoxColumn3.Width = 120
        Me.TableGrid.MasterTemplate.Columns.AddRange(New Telerik.WinControls.UI.GridViewDataColumn() {GridViewTextBoxColumn6, GridViewTextBoxColumn7, GridViewComboBoxColumn2, GridViewTextBoxColumn8, GridViewTextBoxColumn9, GridViewCheckBoxColumn2, GridViewCheckBoxColumn3, GridViewCheckBoxColumn4, GridViewCheckBoxColumn5, GridViewCheckBoxColumn6, GridViewCheckBoxColumn7, GridViewTextBoxColumn10, GridViewTextBoxColumn11, GridViewTextBoxColumn12, GridViewTextBoxColumn13, GridViewCheckBoxColumn8, GridViewCheckBoxColumn9, GridViewCheckBoxColumn10, GridViewComboBoxColumn3})
        Me.TableGrid.MasterTemplate.MultiSelect = True
        Me.TableGrid.MasterTemplate.ViewDefinition = TableViewDefinition3
        Me.TableGrid.Name = "TableGrid"
        Me.TableGrid.ShowGroupPanel = False
        Me.TableGrid.Size = New System.Drawing.Size(704, 222)
        Me.TableGrid.TabIndex = 5
        '
        'ToolTabStrip3
        '
        Me.ToolTabStrip3.CanUpdateChildIndex = True
        Me.ToolTabStrip3.Controls.Add(Me.DatabaseTreeWindow)
        Me.ToolTabStrip3.Location = New System.Drawing.Point(5, 5)
        Me.ToolTabStrip3.Name = "ToolTabStrip3"
        '
        '
        '
        Me.ToolTabStrip3.RootElement.MinSize = New System.Drawing.Size(0, 0)
        Me.ToolTabStrip3.SelectedIndex = 0
        Me.ToolTabStrip3.Size = New System.Drawing.Size(319, 462)
        Me.ToolTabStrip3.SizeInfo.AbsoluteSize = New System.Drawing.Size(200, 437)
        Me.ToolTabStrip3.SizeInfo.AutoSizeScale = New System.Drawing.SizeF(-0.1887805!, 0.0!)
        Me.ToolTabStrip3.SizeInfo.SplitterCorrection = New System.Drawing.Size(-138, 237)
        Me.ToolTabStrip3.TabIndex = 13
        Me.ToolTabStrip3.TabStop = False
        '
        'DatabaseTreeWindow
        '
        Me.DatabaseTreeWindow.Caption = Nothing
        Me.DatabaseTreeWindow.Controls.Add(Me.SearchBox)
        Me.DatabaseTreeWindow.Controls.Add(Me.DatabaseTreeView)
        Me.DatabaseTreeWindow.DocumentButtons = Telerik.WinControls.UI.Docking.DocumentStripButtons.None
        Me.DatabaseTreeWindow.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DatabaseTreeWindow.Location = New System.Drawing.Point(1, 22)
        Me.DatabaseTreeWindow.Name = "DatabaseTreeWindow"
        Me.DatabaseTreeWindow.PreviousDockState = Telerik.WinControls.UI.Docking.DockState.Docked
        Me.DatabaseTreeWindow.Size = New System.Drawing.Size(317, 438)
        Me.DatabaseTreeWindow.Text = "Database Tree"
        Me.DatabaseTreeWindow.ToolCaptionButtons = Telerik.WinControls.UI.Docking.ToolStripCaptionButtons.Close
        '
        'SearchBox
        '
        Me.SearchBox.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SearchBox.Location = New System.Drawing.Point(0, 0)
        Me.SearchBox.Margin = New System.Windows.Forms.Padding(0)
        Me.SearchBox.Name = "SearchBox"
        Me.SearchBox.NullText = "Type here to filter"
        Me.SearchBox.Size = New System.Drawing.Size(317, 20)
        Me.SearchBox.TabIndex = 2
        Me.SearchBox.TabStop = False
        '
        'DatabaseTreeView
        '
        Me.DatabaseTreeView.AllowDragDrop = True
        Me.DatabaseTreeView.AllowDrop = True
        Me.DatabaseTreeView.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DatabaseTreeView.Cursor = System.Windows.Forms.Cursors.Hand
        Me.DatabaseTreeView.Location = New System.Drawing.Point(0, 20)
        Me.DatabaseTreeView.Margin = New System.Windows.Forms.Padding(0)
        Me.DatabaseTreeView.Name = "DatabaseTreeView"
        '
        '
        '
        Me.DatabaseTreeView.RootElement.AutoSizeMode = Telerik.WinControls.RadAutoSizeMode.WrapAroundChildren
        Me.DatabaseTreeView.ShowRootLines = False
        Me.DatabaseTreeView.Size = New System.Drawing.Size(319, 418)
        Me.DatabaseTreeView.SpacingBetweenNodes = -1
        Me.DatabaseTreeView.TabIndex = 1
        '
        'RadSplitContainer1
        '
        Me.RadSplitContainer1.Controls.Add(Me.ToolTabStrip1)
        Me.RadSplitContainer1.Controls.Add(Me.ToolTabStrip2)
        Me.RadSplitContainer1.IsCleanUpTarget = True
        Me.RadSplitContainer1.Location = New System.Drawing.Point(327, 5)
        Me.RadSplitContainer1.Name = "RadSplitContainer1"
        Me.RadSplitContainer1.Orientation = System.Windows.Forms.Orientation.Horizontal
        Me.RadSplitContainer1.Padding = New System.Windows.Forms.Padding(5)
        '
        '
        '
        Me.RadSplitContainer1.RootElement.MinSize = New System.Drawing.Size(0, 0)
        Me.RadSplitContainer1.Size = New System.Drawing.Size(706, 462)
        Me.RadSplitContainer1.SizeInfo.AutoSizeScale = New System.Drawing.SizeF(0.1887805!, 0.0!)
        Me.RadSplitContainer1.SizeInfo.SplitterCorrection = New System.Drawing.Size(179, 0)
        Me.RadSplitContainer1.SplitterWidth = 3
        Me.RadSplitContainer1.TabIndex = 12
        Me.RadSplitContainer1.TabStop = False
        '
        'ToolTabStrip1
        '
        Me.ToolTabStrip1.CanUpdateChildIndex = True
        Me.ToolTabStrip1.CaptionVisible = False
        Me.ToolTabStrip1.Controls.Add(Me.TableListWindow)
        Me.ToolTabStrip1.Controls.Add(Me.ViewListWindow)
        Me.ToolTabStrip1.Controls.Add(Me.TableWindow)
        Me.ToolTabStrip1.Controls.Add(Me.ConstraintsWindow)
        Me.ToolTabStrip1.Controls.Add(Me.RoleListWindow)
        Me.ToolTabStrip1.Controls.Add(Me.SQLGridWindow)
        Me.ToolTabStrip1.Controls.Add(Me.JoinWindow)
        Me.ToolTabStrip1.Controls.Add(Me.ParameterWindow)
        Me.ToolTabStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolTabStrip1.Name = "ToolTabStrip1"
        '
        '
        '
        Me.ToolTabStrip1.RootElement.MinSize = New System.Drawing.Size(0, 0)
        Me.ToolTabStrip1.RootElement.Opacity = 1.0R
        Me.ToolTabStrip1.SelectedIndex = 2
        Me.ToolTabStrip1.Size = New System.Drawing.Size(706, 250)
        Me.ToolTabStrip1.SizeInfo.AutoSizeScale = New System.Drawing.SizeF(0.139727!, 0.04500818!)
        Me.ToolTabStrip1.SizeInfo.SplitterCorrection = New System.Drawing.Size(130, 27)
        Me.ToolTabStrip1.TabIndex = 13
        Me.ToolTabStrip1.TabStop = False
        '
        'TableListWindow
        '
        Me.TableListWindow.Caption = Nothing
        Me.TableListWindow.Controls.Add(Me.TableListGrid)
        Me.TableListWindow.DocumentButtons = Telerik.WinControls.UI.Docking.DocumentStripButtons.None
        Me.TableListWindow.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TableListWindow.Location = New System.Drawing.Point(1, 2)
        Me.TableListWindow.Name = "TableListWindow"
        Me.TableListWindow.PreviousDockState = Telerik.WinControls.UI.Docking.DockState.Docked
        Me.TableListWindow.Size = New System.Drawing.Size(786, 222)
        Me.TableListWindow.Text = "Tables"
        Me.TableListWindow.ToolCaptionButtons = Telerik.WinControls.UI.Docking.ToolStripCaptionButtons.None
        '
        'TableListGrid
        '
        Me.TableListGrid.BeginEditMode = Telerik.WinControls.RadGridViewBeginEditMode.BeginEditProgrammatically
        Me.TableListGrid.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableListGrid.Location = New System.Drawing.Point(0, 0)
        '
        'TableListGrid
        '
        Me.TableListGrid.MasterTemplate.AddNewRowPosition = Telerik.WinControls.UI.SystemRowPosition.Bottom
        Me.TableListGrid.MasterTemplate.AllowColumnReorder = False
        Me.TableListGrid.MasterTemplate.AllowDeleteRow = False
        Me.TableListGrid.MasterTemplate.AllowRowResize = False
        Me.TableListGrid.MasterTemplate.AutoGenerateColumns = False
        GridViewTextBoxColumn14.FieldName = "Table"
        GridViewTextBoxColumn14.HeaderText = "Table"
        GridViewTextBoxColumn14.HeaderTextAlignment = System.Drawing.ContentAlignment.MiddleLeft
        GridViewTextBoxColumn14.IsVisible = False
        GridViewTextBoxColumn14.Name = "Table"
        GridViewTextBoxColumn14.Width = 140
        GridViewTextBoxColumn15.FieldName = "DBTable"
        GridViewTextBoxColumn15.HeaderText = "Table"
        GridViewTextBoxColumn15.Name = "DBTable"
        GridViewTextBoxColumn15.Width = 180
        GridViewTextBoxColumn16.FieldName = "Caption"
        GridViewTextBoxColumn16.HeaderText = "Caption"
        GridViewTextBoxColumn16.HeaderTextAlignment = System.Drawing.ContentAlignment.MiddleLeft
        GridViewTextBoxColumn16.IsVisible = False
        GridViewTextBoxColumn16.Name = "Caption"
        GridViewTextBoxColumn16.Width = 140
        GridViewTextBoxColumn17.FieldName = "Description"
        GridViewTextBoxColumn17.HeaderText = "Description"
        GridViewTextBoxColumn17.HeaderTextAlignment = System.Drawing.ContentAlignment.MiddleLeft
        GridViewTextBoxColumn17.Name = "Description"
        GridViewTextBoxColumn17.Width = 250
        GridViewTextBoxColumn18.FieldName = "Sequence"
        GridViewTextBoxColumn18.HeaderText = "Seq."
        GridViewTextBoxColumn18.HeaderTextAlignment = System.Drawing.ContentAlignment.MiddleLeft
        GridViewTextBoxColumn18.Name = "Sequence"
        GridViewTextBoxColumn18.TextAlignment = System.Drawing.ContentAlignment.MiddleRight
        GridViewTextBoxColumn18.Width = 40
        GridViewCheckBoxColumn11.FieldName = "History"
        GridViewCheckBoxColumn11.HeaderText = "History?"
        GridViewCheckBoxColumn11.Name = "History"
        GridViewComboBoxColumn4.FieldName = "Status"
        GridViewComboBoxColumn4.HeaderText = "Status"
        GridViewComboBoxColumn4.HeaderTextAlignment = System.Drawing.ContentAlignment.MiddleLeft
        GridViewComboBoxColumn4.MinWidth = 50
        GridViewComboBoxColumn4.Name = "Status"
        GridViewComboBoxColumn4.Width = 120
        Me.TableListGrid.MasterTemplate.Columns.AddRange(New Telerik.WinControls.UI.GridViewDataColumn() {GridViewTextBoxColumn14, GridViewTextBoxColumn15, GridViewTextBoxColumn16, GridViewTextBoxColumn17, GridViewTextBoxColumn18, GridViewCheckBoxColumn11, GridViewComboBoxColumn4})
        Me.TableListGrid.MasterTemplate.MultiSelect = True
        Me.TableListGrid.MasterTemplate.ViewDefinition = TableViewDefinition4
        Me.TableListGrid.Name = "TableListGrid"
        Me.TableListGrid.ShowGroupPanel = False
        Me.TableListGrid.Size = New System.Drawing.Size(786, 222)
        Me.TableListGrid.TabIndex = 5
        '
        'ViewListWindow
        '
        Me.ViewListWindow.Caption = Nothing
        Me.ViewListWindow.Controls.Add(Me.ViewListGrid)
        Me.ViewListWindow.DocumentButtons = Telerik.WinControls.UI.Docking.DocumentStripButtons.None
        Me.ViewListWindow.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ViewListWindow.Location = New System.Drawing.Point(1, 2)
        Me.ViewListWindow.Name = "ViewListWindow"
        Me.ViewListWindow.PreviousDockState = Telerik.WinControls.UI.Docking.DockState.Docked
        Me.ViewListWindow.Size = New System.Drawing.Size(704, 222)
        Me.ViewListWindow.Text = "Views"
        Me.ViewListWindow.ToolCaptionButtons = Telerik.WinControls.UI.Docking.ToolStripCaptionButtons.None
        '
        'ViewListGrid
        '
        Me.ViewListGrid.BeginEditMode = Telerik.WinControls.RadGridViewBeginEditMode.BeginEditProgrammatically
        Me.ViewListGrid.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ViewListGrid.Location = New System.Drawing.Point(0, 0)
        '
        'ViewListGrid
        '
        Me.ViewListGrid.MasterTemplate.AddNewRowPosition = Telerik.WinControls.UI.SystemRowPosition.Bottom
        Me.ViewListGrid.MasterTemplate.AllowColumnReorder = False
        Me.ViewListGrid.MasterTemplate.AllowDeleteRow = False
        Me.ViewListGrid.MasterTemplate.AllowRowResize = False
        Me.ViewListGrid.MasterTemplate.AutoGenerateColumns = False
        GridViewTextBoxColumn19.FieldName = "View"
        GridViewTextBoxColumn19.HeaderText = "View"
        GridViewTextBoxColumn19.HeaderTextAlignment = System.Drawing.ContentAlignment.MiddleLeft
        GridViewTextBoxColumn19.IsVisible = False
        GridViewTextBoxColumn19.Name = "View"
        GridViewTextBoxColumn19.Width = 140
        GridViewTextBoxColumn20.FieldName = "DBView"
        GridViewTextBoxColumn20.HeaderText = "View"
        GridViewTextBoxColumn20.HeaderTextAlignment = System.Drawing.ContentAlignment.MiddleLeft
        GridViewTextBoxColumn20.Name = "DBView"
        GridViewTextBoxColumn20.Width = 180
        GridViewTextBoxColumn21.FieldName = "Caption"
        GridViewTextBoxColumn21.HeaderText = "Caption"
        GridViewTextBoxColumn21.HeaderTextAlignment = System.Drawing.ContentAlignment.MiddleLeft
        GridViewTextBoxColumn21.IsVisible = False
        GridViewTextBoxColumn21.Name = "Caption"
        GridViewTextBoxColumn21.Width = 140
        GridViewTextBoxColumn22.FieldName = "Description"
        GridViewTextBoxColumn22.HeaderText = "Description"
        GridViewTextBoxColumn22.HeaderTextAlignment = System.Drawing.ContentAlignment.MiddleLeft
        GridViewTextBoxColumn22.Name = "Description"
        GridViewTextBoxColumn22.Width = 250
        GridViewTextBoxColumn23.FieldName = "Sequence"
        GridViewTextBoxColumn23.HeaderText = "Seq."
        GridViewTextBoxColumn23.HeaderTextAlignment = System.Drawing.ContentAlignment.MiddleLeft
        GridViewTextBoxColumn23.Name = "Sequence"
        GridViewTextBoxColumn23.TextAlignment = System.Drawing.ContentAlignment.MiddleRight
        GridViewTextBoxColumn23.Width = 40
        GridViewComboBoxColumn5.FieldName = "Status"
        GridViewComboBoxColumn5.HeaderText = "Status"
        GridViewComboBoxColumn5.MinWidth = 40
        GridViewComboBoxColumn5.Name = "Status"
        GridViewComboBoxColumn5.Width = 120
        Me.ViewListGrid.MasterTemplate.Columns.AddRange(New Telerik.WinControls.UI.GridViewDataColumn() {GridViewTextBoxColumn19, GridViewTextBoxColumn20, GridViewTextBoxColumn21, GridViewTextBoxColumn22, GridViewTextBoxColumn23, GridViewComboBoxColumn5})
        Me.ViewListGrid.MasterTemplate.MultiSelect = True
        Me.ViewListGrid.MasterTemplate.ViewDefinition = TableViewDefinition5
        Me.ViewListGrid.Name = "ViewListGrid"
        Me.ViewListGrid.ShowGroupPanel = False
        Me.ViewListGrid.Size = New System.Drawing.Size(704, 222)
        Me.ViewListGrid.TabIndex = 5
        '
        'ConstraintsWindow
        '
        Me.ConstraintsWindow.Caption = Nothing
        Me.ConstraintsWindow.Controls.Add(Me.ConstraintsGrid)
        Me.ConstraintsWindow.DocumentButtons = Telerik.WinControls.UI.Docking.DocumentStripButtons.None
        Me.ConstraintsWindow.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ConstraintsWindow.Location = New System.Drawing.Point(1, 2)
        Me.ConstraintsWindow.Name = "ConstraintsWindow"
        Me.ConstraintsWindow.PreviousDockState = Telerik.WinControls.UI.Docking.DockState.Docked
        Me.ConstraintsWindow.Size = New System.Drawing.Size(704, 222)
        Me.ConstraintsWindow.Text = "Constraints"
        Me.ConstraintsWindow.ToolCaptionButtons = Telerik.WinControls.UI.Docking.ToolStripCaptionButtons.None
        '
        'ConstraintsGrid
        '
        Me.ConstraintsGrid.BeginEditMode = Telerik.WinControls.RadGridViewBeginEditMode.BeginEditProgrammatically
        Me.ConstraintsGrid.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ConstraintsGrid.Location = New System.Drawing.Point(0, 0)
        '
        'ConstraintsGrid
        '
        Me.ConstraintsGrid.MasterTemplate.AddNewRowPosition = Telerik.WinControls.UI.SystemRowPosition.Bottom
        Me.ConstraintsGrid.MasterTemplate.AllowColumnReorder = False
        Me.ConstraintsGrid.MasterTemplate.AllowDeleteRow = False
        Me.ConstraintsGrid.MasterTemplate.AllowRowResize = False
        Me.ConstraintsGrid.MasterTemplate.AutoGenerateColumns = False
        GridViewTextBoxColumn24.FieldName = "Relation"
        GridViewTextBoxColumn24.HeaderText = "Relation"
        GridViewTextBoxColumn24.HeaderTextAlignment = System.Drawing.ContentAlignment.MiddleLeft
        GridViewTextBoxColumn24.Name = "Relation"
        GridViewTextBoxColumn24.Width = 140
        GridViewTextBoxColumn25.FieldName = "Type"
        GridViewTextBoxColumn25.HeaderText = "Type"
        GridViewTextBoxColumn25.HeaderTextAlignment = System.Drawing.ContentAlignment.MiddleLeft
        GridViewTextBoxColumn25.Name = "Type"
        GridViewTextBoxColumn25.Width = 80
        GridViewTextBoxColumn26.FieldName = "RelatedDBTable"
        GridViewTextBoxColumn26.HeaderText = "Related Table"
        GridViewTextBoxColumn26.HeaderTextAlignment = System.Drawing.ContentAlignment.MiddleLeft
        GridViewTextBoxColumn26.Name = "RelatedDBTable"
        GridViewTextBoxColumn26.Width = 100
        GridViewCheckBoxColumn12.FieldName = "Enforce"
        GridViewCheckBoxColumn12.HeaderText = "Enforce?"
        GridViewCheckBoxColumn12.Name = "Enforce"
        GridViewCheckBoxColumn13.FieldName = "CascadeDelete"
        GridViewCheckBoxColumn13.HeaderText = "Cascade Delete?"
        GridViewCheckBoxColumn13.HeaderTextAlignment = System.Drawing.ContentAlignment.MiddleLeft
        GridViewCheckBoxColumn13.Name = "CascadeDelete"
        GridViewCheckBoxColumn13.TextAlignment = System.Drawing.ContentAlignment.MiddleCenter
        GridViewCheckBoxColumn13.Width = 110
        GridViewCheckBoxColumn14.FieldName = "CascadeUpdate"
        GridViewCheckBoxColumn14.HeaderText = "Cascade Update?"
        GridViewCheckBoxColumn14.HeaderTextAlignment = System.Drawing.ContentAlignment.MiddleLeft
        GridViewCheckBoxColumn14.Name = "CascadeUpdate"
        GridViewCheckBoxColumn14.TextAlignment = System.Drawing.ContentAlignment.MiddleCenter
        GridViewCheckBoxColumn14.Width = 110
        GridViewTextBoxColumn27.FieldName = "Column0"
        GridViewTextBoxColumn27.HeaderText = "Column 0"
        GridViewTextBoxColumn27.HeaderTextAlignment = System.Drawing.ContentAlignment.MiddleLeft
        GridViewTextBoxColumn27.Name = "Column0"
        GridViewTextBoxColumn27.Width = 90
        GridViewTextBoxColumn28.FieldName = "Column1"
        GridViewTextBoxColumn28.HeaderText = "Column 1"
        GridViewTextBoxColumn28.HeaderTextAlignment = System.Drawing.ContentAlignment.MiddleLeft
        GridViewTextBoxColumn28.Name = "Column1"
        GridViewTextBoxColumn28.Width = 30
        GridViewTextBoxColumn29.FieldName = "Column2"
        GridViewTextBoxColumn29.HeaderText = "Column 2"
        GridViewTextBoxColumn29.HeaderTextAlignment = System.Drawing.ContentAlignment.MiddleLeft
        GridViewTextBoxColumn29.Name = "Column2"
        GridViewTextBoxColumn29.Width = 30
        GridViewTextBoxColumn30.FieldName = "Column3"
        GridViewTextBoxColumn30.HeaderText = "Column 3"
        GridViewTextBoxColumn30.HeaderTextAlignment = System.Drawing.ContentAlignment.MiddleLeft
        GridViewTextBoxColumn30.Name = "Column3"
        GridViewTextBoxColumn30.Width = 30
        GridViewTextBoxColumn31.FieldName = "Column4"
        GridViewTextBoxColumn31.HeaderText = "Column 4"
        GridViewTextBoxColumn31.HeaderTextAlignment = System.Drawing.ContentAlignment.MiddleLeft
        GridViewTextBoxColumn31.Name = "Column4"
        GridViewTextBoxColumn31.Width = 30
        GridViewTextBoxColumn32.FieldName = "Column5"
        GridViewTextBoxColumn32.HeaderText = "Column 5"
        GridViewTextBoxColumn32.HeaderTextAlignment = System.Drawing.ContentAlignment.MiddleLeft
        GridViewTextBoxColumn32.Name = "Column5"
        GridViewTextBoxColumn32.Width = 30
        GridViewTextBoxColumn33.FieldName = "Column6"
        GridViewTextBoxColumn33.HeaderText = "Column 6"
        GridViewTextBoxColumn33.Name = "Column6"
        GridViewTextBoxColumn33.Width = 30
        GridViewTextBoxColumn34.FieldName = "Column7"
        GridViewTextBoxColumn34.HeaderText = "Column 7"
        GridViewTextBoxColumn34.Name = "Column7"
        GridViewTextBoxColumn34.Width = 30
        GridViewTextBoxColumn35.FieldName = "Column8"
        GridViewTextBoxColumn35.HeaderText = "Column 8"
        GridViewTextBoxColumn35.Name = "Column8"
        GridViewTextBoxColumn35.Width = 30
        GridViewTextBoxColumn36.FieldName = "Column9"
        GridViewTextBoxColumn36.HeaderText = "Column 9"
        GridViewTextBoxColumn36.Name = "Column9"
        GridViewTextBoxColumn36.Width = 30
        GridViewTextBoxColumn37.FieldName = "rColumn0"
        GridViewTextBoxColumn37.HeaderText = "rColumn 0"
        GridViewTextBoxColumn37.HeaderTextAlignment = System.Drawing.ContentAlignment.MiddleLeft
        GridViewTextBoxColumn37.Name = "rColumn0"
        GridViewTextBoxColumn37.Width = 90
        GridViewTextBoxColumn38.FieldName = "rColumn1"
        GridViewTextBoxColumn38.HeaderText = "rColumn 1"
        GridViewTextBoxColumn38.HeaderTextAlignment = System.Drawing.ContentAlignment.MiddleLeft
        GridViewTextBoxColumn38.Name = "rColumn1"
        GridViewTextBoxColumn38.Width = 30
        GridViewTextBoxColumn39.FieldName = "rColumn2"
        GridViewTextBoxColumn39.HeaderText = "rColumn 2"
        GridViewTextBoxColumn39.HeaderTextAlignment = System.Drawing.ContentAlignment.MiddleLeft
        GridViewTextBoxColumn39.Name = "rColumn2"
        GridViewTextBoxColumn39.Width = 30
        GridViewTextBoxColumn40.FieldName = "rColumn3"
        GridViewTextBoxColumn40.HeaderText = "rColumn 3"
        GridViewTextBoxColumn40.HeaderTextAlignment = System.Drawing.ContentAlignment.MiddleLeft
        GridViewTextBoxColumn40.Name = "rColumn3"
        GridViewTextBoxColumn40.Width = 30
        GridViewTextBoxColumn41.FieldName = "rColumn4"
        GridViewTextBoxColumn41.HeaderText = "rColumn 4"
        GridViewTextBoxColumn41.HeaderTextAlignment = System.Drawing.ContentAlignment.MiddleLeft
        GridViewTextBoxColumn41.Name = "rColumn4"
        GridViewTextBoxColumn41.Width = 30
        GridViewTextBoxColumn42.FieldName = "rColumn5"
        GridViewTextBoxColumn42.HeaderText = "rColumn 5"
        GridViewTextBoxColumn42.HeaderTextAlignment = System.Drawing.ContentAlignment.MiddleLeft
        GridViewTextBoxColumn42.Name = "rColumn5"
        GridViewTextBoxColumn42.Width = 30
        GridViewTextBoxColumn43.FieldName = "rColumn6"
        GridViewTextBoxColumn43.HeaderText = "rColumn 6"
        GridViewTextBoxColumn43.Name = "rColumn6"
        GridViewTextBoxColumn44.FieldName = "rColumn7"
        GridViewTextBoxColumn44.HeaderText = "rColumn 7"
        GridViewTextBoxColumn44.Name = "rColumn7"
        GridViewTextBoxColumn44.Width = 30
        GridViewTextBoxColumn45.FieldName = "rColumn8"
        GridViewTextBoxColumn45.HeaderText = "rColumn 8"
        GridViewTextBoxColumn45.Name = "rColumn8"
        GridViewTextBoxColumn45.Width = 30
        GridViewTextBoxColumn46.FieldName = "rColumn9"
        GridViewTextBoxColumn46.HeaderText = "rColumn 9"
        GridViewTextBoxColumn46.Name = "rColumn9"
        GridViewTextBoxColumn46.Width = 30
        GridViewCheckBoxColumn15.FieldName = "Remove"
        GridViewCheckBoxColumn15.HeaderText = "Remove?"
        GridViewCheckBoxColumn15.Name = "Remove"
        GridViewTextBoxColumn47.DataType = GetType(Integer)
        GridViewTextBoxColumn47.FieldName = "Priority"
        GridViewTextBoxColumn47.HeaderText = "Priority"
        GridViewTextBoxColumn47.Name = "Priority"
        GridViewComboBoxColumn6.FieldName = "Status"
        GridViewComboBoxColumn6.HeaderText = "Status"
        GridViewComboBoxColumn6.HeaderTextAlignment = System.Drawing.ContentAlignment.MiddleLeft
        GridViewComboBoxColumn6.MinWidth = 60
        GridViewComboBoxColumn6.Name = "Status"
        GridViewComboBoxColumn6.Width = 120
        Me.ConstraintsGrid.MasterTemplate.Columns.AddRange(New Telerik.WinControls.UI.GridViewDataColumn() {GridViewTextBoxColumn24, GridViewTextBoxColumn25, GridViewTextBoxColumn26, GridViewCheckBoxColumn12, GridViewCheckBoxColumn13, GridViewCheckBoxColumn14, GridViewTextBoxColumn27, GridViewTextBoxColumn28, GridViewTextBoxColumn29, GridViewTextBoxColumn30, GridViewTextBoxColumn31, GridViewTextBoxColumn32, GridViewTextBoxColumn33, GridViewTextBoxColumn34, GridViewTextBoxColumn35, GridViewTextBoxColumn36, GridViewTextBoxColumn37, GridViewTextBoxColumn38, GridViewTextBoxColumn39, GridViewTextBoxColumn40, GridViewTextBoxColumn41, GridViewTextBoxColumn42, GridViewTextBoxColumn43, GridViewTextBoxColumn44, GridViewTextBoxColumn45, GridViewTextBoxColumn46, GridViewCheckBoxColumn15, GridViewTextBoxColumn47, GridViewComboBoxColumn6})
        Me.ConstraintsGrid.MasterTemplate.MultiSelect = True
        Me.ConstraintsGrid.MasterTemplate.ViewDefinition = TableViewDefinition6
        Me.ConstraintsGrid.Name = "ConstraintsGrid"
        Me.ConstraintsGrid.ShowGroupPanel = False
        Me.ConstraintsGrid.Size = New System.Drawing.Size(704, 222)
        Me.ConstraintsGrid.TabIndex = 5
        '
        'RoleListWindow
        '
        Me.RoleListWindow.Caption = Nothing
        Me.RoleListWindow.Controls.Add(Me.RoleListGrid)
        Me.RoleListWindow.DocumentButtons = Telerik.WinControls.UI.Docking.DocumentStripButtons.None
        Me.RoleListWindow.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RoleListWindow.Location = New System.Drawing.Point(1, 2)
        Me.RoleListWindow.Name = "RoleListWindow"
        Me.RoleListWindow.PreviousDockState = Telerik.WinControls.UI.Docking.DockState.Docked
        Me.RoleListWindow.Size = New System.Drawing.Size(704, 222)
        Me.RoleListWindow.Text = "Roles"
        Me.RoleListWindow.ToolCaptionButtons = Telerik.WinControls.UI.Docking.ToolStripCaptionButtons.None
        '
        'RoleListGrid
        '
        Me.RoleListGrid.BeginEditMode = Telerik.WinControls.RadGridViewBeginEditMode.BeginEditProgrammatically
        Me.RoleListGrid.Dock = System.Windows.Forms.DockStyle.Fill
        Me.RoleListGrid.Location = New System.Drawing.Point(0, 0)
        '
        'RoleListGrid
        '
        Me.RoleListGrid.MasterTemplate.AddNewRowPosition = Telerik.WinControls.UI.SystemRowPosition.Bottom
        Me.RoleListGrid.MasterTemplate.AllowColumnReorder = False
        Me.RoleListGrid.MasterTemplate.AllowDeleteRow = False
        Me.RoleListGrid.MasterTemplate.AllowRowResize = False
        Me.RoleListGrid.MasterTemplate.AutoGenerateColumns = False
        GridViewTextBoxColumn48.FieldName = "Role"
        GridViewTextBoxColumn48.HeaderText = "Role"
        GridViewTextBoxColumn48.HeaderTextAlignment = System.Drawing.ContentAlignment.MiddleLeft
        GridViewTextBoxColumn48.Name = "Role"
        GridViewTextBoxColumn48.Width = 140
        GridViewCheckBoxColumn16.FieldName = "Administer"
        GridViewCheckBoxColumn16.HeaderText = "Admin.?"
        GridViewCheckBoxColumn16.Name = "Administer"
        GridViewCheckBoxColumn16.Width = 80
        GridViewCheckBoxColumn17.FieldName = "Read"
        GridViewCheckBoxColumn17.HeaderText = "Read?"
        GridViewCheckBoxColumn17.Name = "Read"
        GridViewCheckBoxColumn17.TextAlignment = System.Drawing.ContentAlignment.MiddleCenter
        GridViewCheckBoxColumn17.Width = 80
        GridViewCheckBoxColumn18.FieldName = "Insert"
        GridViewCheckBoxColumn18.HeaderText = "Insert?"
        GridViewCheckBoxColumn18.Name = "Insert"
        GridViewCheckBoxColumn18.TextAlignment = System.Drawing.ContentAlignment.MiddleCenter
        GridViewCheckBoxColumn18.Width = 80
        GridViewCheckBoxColumn19.FieldName = "Update"
        GridViewCheckBoxColumn19.HeaderText = "Update?"
        GridViewCheckBoxColumn19.Name = "Update"
        GridViewCheckBoxColumn19.Width = 80
        GridViewCheckBoxColumn20.FieldName = "Delete"
        GridViewCheckBoxColumn20.HeaderText = "Delete?"
        GridViewCheckBoxColumn20.Name = "Delete"
        GridViewCheckBoxColumn20.Width = 80
        GridViewComboBoxColumn7.FieldName = "Status"
        GridViewComboBoxColumn7.HeaderText = "Status"
        GridViewComboBoxColumn7.HeaderTextAlignment = System.Drawing.ContentAlignment.MiddleLeft
        GridViewComboBoxColumn7.MinWidth = 60
        GridViewComboBoxColumn7.Name = "Status"
        GridViewComboBoxColumn7.Width = 120
        Me.RoleListGrid.MasterTemplate.Columns.AddRange(New Telerik.WinControls.UI.GridViewDataColumn() {GridViewTextBoxColumn48, GridViewCheckBoxColumn16, GridViewCheckBoxColumn17, GridViewCheckBoxColumn18, GridViewCheckBoxColumn19, GridViewCheckBoxColumn20, GridViewComboBoxColumn7})
        Me.RoleListGrid.MasterTemplate.MultiSelect = True
        Me.RoleListGrid.MasterTemplate.ViewDefinition = TableViewDefinition7
        Me.RoleListGrid.Name = "RoleListGrid"
        Me.RoleListGrid.ShowGroupPanel = False
        Me.RoleListGrid.Size = New System.Drawing.Size(704, 222)
        Me.RoleListGrid.TabIndex = 5
        '
        'SQLGridWindow
        '
        Me.SQLGridWindow.Caption = Nothing
        Me.SQLGridWindow.Controls.Add(Me.Splitter2)
        Me.SQLGridWindow.DocumentButtons = Telerik.WinControls.UI.Docking.DocumentStripButtons.None
        Me.SQLGridWindow.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SQLGridWindow.Location = New System.Drawing.Point(1, 2)
        Me.SQLGridWindow.Margin = New System.Windows.Forms.Padding(0)
        Me.SQLGridWindow.Name = "SQLGridWindow"
        Me.SQLGridWindow.PreviousDockState = Telerik.WinControls.UI.Docking.DockState.Docked
        Me.SQLGridWindow.Size = New System.Drawing.Size(704, 222)
        Me.SQLGridWindow.Text = "SQL Grid"
        Me.SQLGridWindow.ToolCaptionButtons = Telerik.WinControls.UI.Docking.ToolStripCaptionButtons.None
        '
        'Splitter2
        '
        Me.Splitter2.Controls.Add(Me.SplitPanel2)
        Me.Splitter2.Controls.Add(Me.SplitPanel1)
        Me.Splitter2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Splitter2.IsCleanUpTarget = True
        Me.Splitter2.Location = New System.Drawing.Point(0, 0)
        Me.Splitter2.Name = "Splitter2"
        Me.Splitter2.Padding = New System.Windows.Forms.Padding(5)
        '
        '
        '
        Me.Splitter2.RootElement.MinSize = New System.Drawing.Size(0, 0)
        Me.Splitter2.Size = New System.Drawing.Size(704, 222)
        Me.Splitter2.SplitterWidth = 3
        Me.Splitter2.TabIndex = 5
        Me.Splitter2.TabStop = False
        '
        'SplitPanel2
        '
        Me.SplitPanel2.Controls.Add(Me.SQLGrid)
        Me.SplitPanel2.Location = New System.Drawing.Point(0, 0)
        Me.SplitPanel2.Name = "SplitPanel2"
        '
        '
        '
        Me.SplitPanel2.RootElement.MinSize = New System.Drawing.Size(0, 0)
        Me.SplitPanel2.Size = New System.Drawing.Size(447, 222)
        Me.SplitPanel2.SizeInfo.AutoSizeScale = New System.Drawing.SizeF(-0.1117533!, 0.0!)
        Me.SplitPanel2.SizeInfo.SplitterCorrection = New System.Drawing.Size(-179, 0)
        Me.SplitPanel2.TabIndex = 2
        Me.SplitPanel2.TabStop = False
        Me.SplitPanel2.Text = "splitPanel2"
        '
        'SQLGrid
        '
        Me.SQLGrid.BeginEditMode = Telerik.WinControls.RadGridViewBeginEditMode.BeginEditProgrammatically
        Me.SQLGrid.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SQLGrid.Location = New System.Drawing.Point(0, 0)
        '
        'SQLGrid
        '
        Me.SQLGrid.MasterTemplate.AddNewRowPosition = Telerik.WinControls.UI.SystemRowPosition.Bottom
        Me.SQLGrid.MasterTemplate.AllowColumnReorder = False
        Me.SQLGrid.MasterTemplate.AllowRowResize = False
        Me.SQLGrid.MasterTemplate.AutoGenerateColumns = False
        GridViewTextBoxColumn49.FieldName = "Sequence"
        GridViewTextBoxColumn49.HeaderText = "Seq."
        GridViewTextBoxColumn49.Name = "Sequence"
        GridViewTextBoxColumn49.TextAlignment = System.Drawing.ContentAlignment.TopRight
        GridViewTextBoxColumn49.Width = 40
        GridViewTextBoxColumn50.FieldName = "Table"
        GridViewTextBoxColumn50.HeaderText = "Table"
        GridViewTextBoxColumn50.HeaderTextAlignment = System.Drawing.ContentAlignment.MiddleLeft
        GridViewTextBoxColumn50.Name = "Table"
        GridViewTextBoxColumn50.TextAlignment = System.Drawing.ContentAlignment.TopLeft
        GridViewTextBoxColumn50.Width = 80
        GridViewTextBoxColumn51.FieldName = "Expr"
        GridViewTextBoxColumn51.HeaderText = "Column"
        GridViewTextBoxColumn51.HeaderTextAlignment = System.Drawing.ContentAlignment.MiddleLeft
        GridViewTextBoxColumn51.Name = "Expr"
        GridViewTextBoxColumn51.TextAlignment = System.Drawing.ContentAlignment.TopLeft
        GridViewTextBoxColumn51.Width = 80
        GridViewTextBoxColumn52.FieldName = "ColumnName"
        GridViewTextBoxColumn52.HeaderText = "Alias"
        GridViewTextBoxColumn52.HeaderTextAlignment = System.Drawing.ContentAlignment.MiddleLeft
        GridViewTextBoxColumn52.Name = "ColumnName"
        GridViewTextBoxColumn52.TextAlignment = System.Drawing.ContentAlignment.TopLeft
        GridViewTextBoxColumn52.Width = 80
        GridViewTextBoxColumn53.FieldName = "Caption"
        GridViewTextBoxColumn53.HeaderText = "Caption"
        GridViewTextBoxColumn53.HeaderTextAlignment = System.Drawing.ContentAlignment.MiddleLeft
        GridViewTextBoxColumn53.Name = "Caption"
        GridViewTextBoxColumn53.ReadOnly = True
        GridViewTextBoxColumn53.TextAlignment = System.Drawing.ContentAlignment.TopLeft
        GridViewTextBoxColumn53.Width = 80
        GridViewCheckBoxColumn21.FieldName = "Output"
        GridViewCheckBoxColumn21.HeaderText = "Output?"
        GridViewCheckBoxColumn21.Name = "Output"
        GridViewCheckBoxColumn21.TextAlignment = System.Drawing.ContentAlignment.TopLeft
        GridViewCheckBoxColumn21.Width = 60
        GridViewComboBoxColumn8.FieldName = "GroupBy"
        GridViewComboBoxColumn8.HeaderText = "GroupBy"
        GridViewComboBoxColumn8.HeaderTextAlignment = System.Drawing.ContentAlignment.MiddleLeft
        GridViewComboBoxColumn8.IsVisible = False
        GridViewComboBoxColumn8.Name = "GroupBy"
        GridViewComboBoxColumn8.TextAlignment = System.Drawing.ContentAlignment.TopLeft
        GridViewComboBoxColumn8.Width = 80
        GridViewComboBoxColumn9.FieldName = "SortType"
        GridViewComboBoxColumn9.HeaderText = "Sort Type"
        GridViewComboBoxColumn9.HeaderTextAlignment = System.Drawing.ContentAlignment.MiddleLeft
        GridViewComboBoxColumn9.Name = "SortType"
        GridViewComboBoxColumn9.TextAlignment = System.Drawing.ContentAlignment.TopLeft
        GridViewComboBoxColumn9.Width = 70
        GridViewComboBoxColumn10.Expression = ""
        GridViewComboBoxColumn10.FieldName = "SortOrder"
        GridViewComboBoxColumn10.HeaderText = "Sort Order"
        GridViewComboBoxColumn10.HeaderTextAlignment = System.Drawing.ContentAlignment.MiddleLeft
        GridViewComboBoxColumn10.Name = "SortOrder"
        GridViewComboBoxColumn10.TextAlignment = System.Drawing.ContentAlignment.TopRight
        GridViewComboBoxColumn10.Width = 70
        GridViewTextBoxColumn54.FieldName = "Value"
        GridViewTextBoxColumn54.HeaderText = "Value"
        GridViewTextBoxColumn54.Name = "Value"
        GridViewTextBoxColumn54.TextAlignment = System.Drawing.ContentAlignment.TopLeft
        GridViewTextBoxColumn54.Width = 80
        GridViewTextBoxColumn55.FieldName = "Value1"
        GridViewTextBoxColumn55.HeaderText = "Filter"
        GridViewTextBoxColumn55.Name = "Value1"
        GridViewTextBoxColumn55.TextAlignment = System.Drawing.ContentAlignment.TopLeft
        GridViewTextBoxColumn55.Width = 80
        GridViewTextBoxColumn56.FieldName = "Value2"
        GridViewTextBoxColumn56.HeaderText = "Or ..."
        GridViewTextBoxColumn56.Name = "Value2"
        GridViewTextBoxColumn56.TextAlignment = System.Drawing.ContentAlignment.TopLeft
        GridViewTextBoxColumn57.FieldName = "Value3"
        GridViewTextBoxColumn57.HeaderText = "Or ..."
        GridViewTextBoxColumn57.Name = "Value3"
        GridViewTextBoxColumn57.TextAlignment = System.Drawing.ContentAlignment.TopLeft
        GridViewTextBoxColumn58.FieldName = "Value4"
        GridViewTextBoxColumn58.HeaderText = "Or ..."
        GridViewTextBoxColumn58.Name = "Value4"
        GridViewTextBoxColumn58.TextAlignment = System.Drawing.ContentAlignment.TopLeft
        GridViewTextBoxColumn59.FieldName = "Value5"
        GridViewTextBoxColumn59.HeaderText = "Or ..."
        GridViewTextBoxColumn59.Name = "Value5"
        GridViewTextBoxColumn59.TextAlignment = System.Drawing.ContentAlignment.TopLeft
        GridViewTextBoxColumn60.FieldName = "Value6"
        GridViewTextBoxColumn60.HeaderText = "Or ..."
        GridViewTextBoxColumn60.Name = "Value6"
        GridViewTextBoxColumn60.TextAlignment = System.Drawing.ContentAlignment.TopLeft
        GridViewTextBoxColumn61.FieldName = "Value7"
        GridViewTextBoxColumn61.HeaderText = "Or ..."
        GridViewTextBoxColumn61.Name = "Value7"
        GridViewTextBoxColumn61.TextAlignment = System.Drawing.ContentAlignment.TopLeft
        GridViewTextBoxColumn62.FieldName = "Value8"
        GridViewTextBoxColumn62.HeaderText = "Or ..."
        GridViewTextBoxColumn62.Name = "Value8"
        GridViewTextBoxColumn62.TextAlignment = System.Drawing.ContentAlignment.TopLeft
        GridViewTextBoxColumn63.FieldName = "Value9"
        GridViewTextBoxColumn63.HeaderText = "Or ..."
        GridViewTextBoxColumn63.Name = "Value9"
        GridViewTextBoxColumn63.TextAlignment = System.Drawing.ContentAlignment.TopLeft
        GridViewTextBoxColumn64.FieldName = "Value10"
        GridViewTextBoxColumn64.HeaderText = "Or ..."
        GridViewTextBoxColumn64.Name = "Value10"
        GridViewTextBoxColumn64.TextAlignment = System.Drawing.ContentAlignment.TopLeft
        GridViewTextBoxColumn65.FieldName = "Value11"
        GridViewTextBoxColumn65.HeaderText = "Or ..."
        GridViewTextBoxColumn65.Name = "Value11"
        GridViewTextBoxColumn65.TextAlignment = System.Drawing.ContentAlignment.TopLeft
        GridViewTextBoxColumn66.FieldName = "Value12"
        GridViewTextBoxColumn66.HeaderText = "Or ..."
        GridViewTextBoxColumn66.Name = "Value12"
        GridViewTextBoxColumn66.TextAlignment = System.Drawing.ContentAlignment.TopLeft
        GridViewTextBoxColumn67.FieldName = "Value13"
        GridViewTextBoxColumn67.HeaderText = "Or ..."
        GridViewTextBoxColumn67.Name = "Value13"
        GridViewTextBoxColumn67.TextAlignment = System.Drawing.ContentAlignment.TopLeft
        GridViewTextBoxColumn68.FieldName = "Value14"
        GridViewTextBoxColumn68.HeaderText = "Or ..."
        GridViewTextBoxColumn68.Name = "Value14"
        GridViewTextBoxColumn68.TextAlignment = System.Drawing.ContentAlignment.TopLeft
        GridViewTextBoxColumn69.FieldName = "Value15"
        GridViewTextBoxColumn69.HeaderText = "Or ..."
        GridViewTextBoxColumn69.Name = "Value15"
        GridViewTextBoxColumn69.TextAlignment = System.Drawing.ContentAlignment.TopLeft
        GridViewTextBoxColumn70.FieldName = "Value16"
        GridViewTextBoxColumn70.HeaderText = "Or ..."
        GridViewTextBoxColumn70.Name = "Value16"
        GridViewTextBoxColumn70.TextAlignment = System.Drawing.ContentAlignment.TopLeft
        GridViewTextBoxColumn71.FieldName = "Value17"
        GridViewTextBoxColumn71.HeaderText = "Or ..."
        GridViewTextBoxColumn71.Name = "Value17"
        GridViewTextBoxColumn71.TextAlignment = System.Drawing.ContentAlignment.TopLeft
        GridViewTextBoxColumn72.FieldName = "Value18"
        GridViewTextBoxColumn72.HeaderText = "Or ..."
        GridViewTextBoxColumn72.Name = "Value18"
        GridViewTextBoxColumn72.TextAlignment = System.Drawing.ContentAlignment.TopLeft
        GridViewTextBoxColumn73.FieldName = "Value19"
        GridViewTextBoxColumn73.HeaderText = "Or ..."
        GridViewTextBoxColumn73.Name = "Value19"
        GridViewTextBoxColumn73.TextAlignment = System.Drawing.ContentAlignment.TopLeft
        GridViewTextBoxColumn74.FieldName = "Value20"
        GridViewTextBoxColumn74.HeaderText = "Or ..."
        GridViewTextBoxColumn74.Name = "Value20"
        GridViewTextBoxColumn74.TextAlignment = System.Drawing.ContentAlignment.TopLeft
        GridViewTextBoxColumn75.FieldName = "Datatype"
        GridViewTextBoxColumn75.HeaderText = "Datatype"
        GridViewTextBoxColumn75.IsVisible = False
        GridViewTextBoxColumn75.Name = "Datatype"
        GridViewTextBoxColumn75.TextAlignment = System.Drawing.ContentAlignment.TopLeft
        GridViewCheckBoxColumn22.FieldName = "Key"
        GridViewCheckBoxColumn22.HeaderText = "Key"
        GridViewCheckBoxColumn22.IsVisible = False
        GridViewCheckBoxColumn22.Name = "Key"
        GridViewCheckBoxColumn22.TextAlignment = System.Drawing.ContentAlignment.TopLeft
        GridViewCheckBoxColumn23.FieldName = "Internal"
        GridViewCheckBoxColumn23.HeaderText = "Internal"
        GridViewCheckBoxColumn23.IsVisible = False
        GridViewCheckBoxColumn23.Name = "Internal"
        GridViewCheckBoxColumn23.TextAlignment = System.Drawing.ContentAlignment.TopLeft
        GridViewTextBoxColumn76.FieldName = "Code"
        GridViewTextBoxColumn76.HeaderText = "Code"
        GridViewTextBoxColumn76.IsVisible = False
        GridViewTextBoxColumn76.Name = "Code"
        GridViewTextBoxColumn76.TextAlignment = System.Drawing.ContentAlignment.TopLeft
        GridViewTextBoxColumn77.FieldName = "RowSource"
        GridViewTextBoxColumn77.HeaderText = "RowSource"
        GridViewTextBoxColumn77.IsVisible = False
        GridViewTextBoxColumn77.Name = "RowSource"
        GridViewTextBoxColumn77.TextAlignment = System.Drawing.ContentAlignment.TopLeft
        Me.SQLGrid.MasterTemplate.Columns.AddRange(New Telerik.WinControls.UI.GridViewDataColumn() {GridViewTextBoxColumn49, GridViewTextBoxColumn50, GridViewTextBoxColumn51, GridViewTextBoxColumn52, GridViewTextBoxColumn53, GridViewCheckBoxColumn21, GridViewComboBoxColumn8, GridViewComboBoxColumn9, GridViewComboBoxColumn10, GridViewTextBoxColumn54, GridViewTextBoxColumn55, GridViewTextBoxColumn56, GridViewTextBoxColumn57, GridViewTextBoxColumn58, GridViewTextBoxColumn59, GridViewTextBoxColumn60, GridViewTextBoxColumn61, GridViewTextBoxColumn62, GridViewTextBoxColumn63, GridViewTextBoxColumn64, GridViewTextBoxColumn65, GridViewTextBoxColumn66, GridViewTextBoxColumn67, GridViewTextBoxColumn68, GridViewTextBoxColumn69, GridViewTextBoxColumn70, GridViewTextBoxColumn71, GridViewTextBoxColumn72, GridViewTextBoxColumn73, GridViewTextBoxColumn74, GridViewTextBoxColumn75, GridViewCheckBoxColumn22, GridViewCheckBoxColumn23, GridViewTextBoxColumn76, GridViewTextBoxColumn77})
        Me.SQLGrid.MasterTemplate.ViewDefinition = TableViewDefinition8
        Me.SQLGrid.Name = "SQLGrid"
        Me.SQLGrid.ShowGroupPanel = False
        Me.SQLGrid.Size = New System.Drawing.Size(447, 222)
        Me.SQLGrid.TabIndex = 4
        '
        'SplitPanel1
        '
        Me.SplitPanel1.Controls.Add(Me.PropertyGrid)
        Me.SplitPanel1.Location = New System.Drawing.Point(450, 0)
        Me.SplitPanel1.Name = "SplitPanel1"
        '
        '
        '
        Me.SplitPanel1.RootElement.MinSize = New System.Drawing.Size(0, 0)
        Me.SplitPanel1.Size = New System.Drawing.Size(254, 222)
        Me.SplitPanel1.SizeInfo.AbsoluteSize = New System.Drawing.Size(254, 200)
        Me.SplitPanel1.SizeInfo.AutoSizeScale = New System.Drawing.SizeF(-0.1412151!, 0.0!)
        Me.SplitPanel1.SizeInfo.SizeMode = Telerik.WinControls.UI.Docking.SplitPanelSizeMode.Absolute
        Me.SplitPanel1.SizeInfo.SplitterCorrection = New System.Drawing.Size(-90, 0)
        Me.SplitPanel1.TabIndex = 1
        Me.SplitPanel1.TabStop = False
        Me.SplitPanel1.Text = "splitPanel1"
        '
        'PropertyGrid
        '
        Me.PropertyGrid.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PropertyGrid.EnableFiltering = False
        Me.PropertyGrid.EnableSorting = False
        Me.PropertyGrid.HelpBarHeight = 40.0!
        Me.PropertyGrid.ItemHeight = 20
        Me.PropertyGrid.Location = New System.Drawing.Point(0, 0)
        Me.PropertyGrid.Name = "PropertyGrid"
        Me.PropertyGrid.Size = New System.Drawing.Size(254, 222)
        Me.PropertyGrid.TabIndex = 4
        '
        'JoinWindow
        '
        Me.JoinWindow.Caption = Nothing
        Me.JoinWindow.Controls.Add(Me.RadSplitContainer2)
        Me.JoinWindow.DocumentButtons = Telerik.WinControls.UI.Docking.DocumentStripButtons.None
        Me.JoinWindow.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.JoinWindow.Location = New System.Drawing.Point(1, 2)
        Me.JoinWindow.Margin = New System.Windows.Forms.Padding(0)
        Me.JoinWindow.Name = "JoinWindow"
        Me.JoinWindow.PreviousDockState = Telerik.WinControls.UI.Docking.DockState.Docked
        Me.JoinWindow.Size = New System.Drawing.Size(786, 222)
        Me.JoinWindow.Text = "Join Tree"
        Me.JoinWindow.ToolCaptionButtons = Telerik.WinControls.UI.Docking.ToolStripCaptionButtons.Close
        '
        'RadSplitContainer2
        '
        Me.RadSplitContainer2.Controls.Add(Me.splitPanel2_Renamed)
        Me.RadSplitContainer2.Controls.Add(Me.splitPanel1_Renamed)
        Me.RadSplitContainer2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.RadSplitContainer2.IsCleanUpTarget = True
        Me.RadSplitContainer2.Location = New System.Drawing.Point(0, 0)
        Me.RadSplitContainer2.Name = "RadSplitContainer2"
        Me.RadSplitContainer2.Padding = New System.Windows.Forms.Padding(5)
        '
        '
        '
        Me.RadSplitContainer2.RootElement.MinSize = New System.Drawing.Size(0, 0)
        Me.RadSplitContainer2.Size = New System.Drawing.Size(786, 222)
        Me.RadSplitContainer2.SplitterWidth = 3
        Me.RadSplitContainer2.TabIndex = 2
        Me.RadSplitContainer2.TabStop = False
        '
        'splitPanel2_Renamed
        '
        Me.splitPanel2_Renamed.Controls.Add(Me.JoinTreeView)
        Me.splitPanel2_Renamed.Location = New System.Drawing.Point(0, 0)
        Me.splitPanel2_Renamed.Name = "splitPanel2_Renamed"
        Me.splitPanel2_Renamed.Padding = New System.Windows.Forms.Padding(1)
        '
        '
        '
        Me.splitPanel2_Renamed.RootElement.MinSize = New System.Drawing.Size(0, 0)
        Me.splitPanel2_Renamed.Size = New System.Drawing.Size(535, 222)
        Me.splitPanel2_Renamed.SizeInfo.AutoSizeScale = New System.Drawing.SizeF(0.9558823!, 0.0!)
        Me.splitPanel2_Renamed.SizeInfo.SplitterCorrection = New System.Drawing.Size(-173, 0)
        Me.splitPanel2_Renamed.TabIndex = 3
        Me.splitPanel2_Renamed.TabStop = False
        Me.splitPanel2_Renamed.Text = "splitPanel2"
        '
        'JoinTreeView
        '
        Me.JoinTreeView.AllowDragDrop = True
        Me.JoinTreeView.AllowDrop = True
        Me.JoinTreeView.Cursor = System.Windows.Forms.Cursors.Hand
        Me.JoinTreeView.Dock = System.Windows.Forms.DockStyle.Fill
        Me.JoinTreeView.Location = New System.Drawing.Point(1, 1)
        Me.JoinTreeView.Margin = New System.Windows.Forms.Padding(0)
        Me.JoinTreeView.Name = "JoinTreeView"
        Me.JoinTreeView.ShowLines = True
        Me.JoinTreeView.Size = New System.Drawing.Size(533, 220)
        Me.JoinTreeView.SpacingBetweenNodes = -1
        Me.JoinTreeView.TabIndex = 1
        '
        'splitPanel1_Renamed
        '
        Me.splitPanel1_Renamed.Controls.Add(Me.JoinPropertyGrid)
        Me.splitPanel1_Renamed.Location = New System.Drawing.Point(538, 0)
        Me.splitPanel1_Renamed.Name = "splitPanel1_Renamed"
        Me.splitPanel1_Renamed.Padding = New System.Windows.Forms.Padding(1)
        '
        '
        '
        Me.splitPanel1_Renamed.RootElement.MinSize = New System.Drawing.Size(0, 0)
        Me.splitPanel1_Renamed.Size = New System.Drawing.Size(248, 222)
        Me.splitPanel1_Renamed.SizeInfo.AbsoluteSize = New System.Drawing.Size(248, 200)
        Me.splitPanel1_Renamed.SizeInfo.AutoSizeScale = New System.Drawing.SizeF(-0.1412151!, 0.0!)
        Me.splitPanel1_Renamed.SizeInfo.SizeMode = Telerik.WinControls.UI.Docking.SplitPanelSizeMode.Absolute
        Me.splitPanel1_Renamed.SizeInfo.SplitterCorrection = New System.Drawing.Size(-96, 0)
        Me.splitPanel1_Renamed.TabIndex = 1
        Me.splitPanel1_Renamed.TabStop = False
        Me.splitPanel1_Renamed.Text = "splitPanel1"
        '
        'JoinPropertyGrid
        '
        Me.JoinPropertyGrid.Dock = System.Windows.Forms.DockStyle.Fill
        Me.JoinPropertyGrid.HelpBarHeight = 40.0!
        Me.JoinPropertyGrid.Location = New System.Drawing.Point(1, 1)
        Me.JoinPropertyGrid.Name = "JoinPropertyGrid"
        Me.JoinPropertyGrid.Size = New System.Drawing.Size(246, 220)
        Me.JoinPropertyGrid.TabIndex = 5
        '
        'ParameterWindow
        '
        Me.ParameterWindow.Caption = Nothing
        Me.ParameterWindow.DocumentButtons = Telerik.WinControls.UI.Docking.DocumentStripButtons.None
        Me.ParameterWindow.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ParameterWindow.Location = New System.Drawing.Point(1, 2)
        Me.ParameterWindow.Name = "ParameterWindow"
        Me.ParameterWindow.PreviousDockState = Telerik.WinControls.UI.Docking.DockState.Docked
        Me.ParameterWindow.Size = New System.Drawing.Size(786, 222)
        Me.ParameterWindow.Text = "Parameters"
        Me.ParameterWindow.ToolCaptionButtons = Telerik.WinControls.UI.Docking.ToolStripCaptionButtons.None
        '
        'ToolTabStrip2
        '
        Me.ToolTabStrip2.CanUpdateChildIndex = True
        Me.ToolTabStrip2.Controls.Add(Me.SQLWindow)
        Me.ToolTabStrip2.Controls.Add(Me.MessageWindow)
        Me.ToolTabStrip2.Location = New System.Drawing.Point(0, 253)
        Me.ToolTabStrip2.Name = "ToolTabStrip2"
        '
        '
        '
        Me.ToolTabStrip2.RootElement.MinSize = New System.Drawing.Size(0, 0)
        Me.ToolTabStrip2.SelectedIndex = 1
        Me.ToolTabStrip2.Size = New System.Drawing.Size(706, 209)
        Me.ToolTabStrip2.SizeInfo.AutoSizeScale = New System.Drawing.SizeF(0.139727!, -0.04500818!)
        Me.ToolTabStrip2.SizeInfo.SplitterCorrection = New System.Drawing.Size(130, -27)
        Me.ToolTabStrip2.TabIndex = 12
        Me.ToolTabStrip2.TabStop = False
        '
        'SQLWindow
        '
        Me.SQLWindow.Caption = Nothing
        Me.SQLWindow.Controls.Add(Me.SQLTextBox)
        Me.SQLWindow.DocumentButtons = Telerik.WinControls.UI.Docking.DocumentStripButtons.None
        Me.SQLWindow.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SQLWindow.Location = New System.Drawing.Point(1, 22)
        Me.SQLWindow.Name = "SQLWindow"
        Me.SQLWindow.PreviousDockState = Telerik.WinControls.UI.Docking.DockState.Docked
        Me.SQLWindow.Size = New System.Drawing.Size(786, 161)
        Me.SQLWindow.Text = "SQL"
        Me.SQLWindow.ToolCaptionButtons = Telerik.WinControls.UI.Docking.ToolStripCaptionButtons.None
        '
        'SQLTextBox
        '
        Me.SQLTextBox.AcceptsReturn = True
        Me.SQLTextBox.AcceptsTab = True
        Me.SQLTextBox.AllowDrop = True
        Me.SQLTextBox.AutoSize = False
        Me.SQLTextBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SQLTextBox.Font = New System.Drawing.Font("Consolas", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SQLTextBox.ForeColor = System.Drawing.Color.Red
        Me.SQLTextBox.Location = New System.Drawing.Point(0, 0)
        Me.SQLTextBox.Multiline = True
        Me.SQLTextBox.Name = "SQLTextBox"
        Me.SQLTextBox.NullText = "Type here..."
        '
        '
        '
        Me.SQLTextBox.RootElement.CanFocus = True
        Me.SQLTextBox.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.SQLTextBox.Size = New System.Drawing.Size(786, 161)
        Me.SQLTextBox.TabIndex = 3
        Me.SQLTextBox.TabStop = False
        '
        'MessageWindow
        '
        Me.MessageWindow.Caption = Nothing
        Me.MessageWindow.Controls.Add(Me.MessageTextBox)
        Me.MessageWindow.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MessageWindow.Location = New System.Drawing.Point(1, 22)
        Me.MessageWindow.Name = "MessageWindow"
        Me.MessageWindow.PreviousDockState = Telerik.WinControls.UI.Docking.DockState.Docked
        Me.MessageWindow.Size = New System.Drawing.Size(704, 161)
        Me.MessageWindow.Text = "Messages"
        Me.MessageWindow.ToolCaptionButtons = Telerik.WinControls.UI.Docking.ToolStripCaptionButtons.None
        '
        'MessageTextBox
        '
        Me.MessageTextBox.AutoSize = False
        Me.MessageTextBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.MessageTextBox.ForeColor = System.Drawing.Color.Black
        Me.MessageTextBox.Location = New System.Drawing.Point(0, 0)
        Me.MessageTextBox.Multiline = True
        Me.MessageTextBox.Name = "MessageTextBox"
        Me.MessageTextBox.NullText = "Type here..."
        Me.MessageTextBox.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.MessageTextBox.Size = New System.Drawing.Size(704, 161)
        Me.MessageTextBox.TabIndex = 3
        Me.MessageTextBox.TabStop = False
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
        Me.DocumentContainer.SplitterWidth = 3
        Me.DocumentContainer.TabIndex = 14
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
        Me.ToolTabStrip4.SizeInfo.AutoSizeScale = New System.Drawing.SizeF(0.139727!, 0.04500818!)
        Me.ToolTabStrip4.SizeInfo.SplitterCorrection = New System.Drawing.Size(130, 27)
        Me.ToolTabStrip4.TabIndex = 0
        Me.ToolTabStrip4.TabStop = False
        '
        'OpenFileDialog
        '
        Me.OpenFileDialog.FileName = "OpenFileDialog"
        '
        'ContextMenuTable
        '
        Me.ContextMenuTable.Items.AddRange(New Telerik.WinControls.RadItem() {Me.ReloadTableItem, Me.RemoveTableItem, Me.RadMenuSeparatorItem1, Me.SQLScriptTableItem, Me.RadMenuSeparatorItem5, Me.ScriptTableClassItem})
        '
        'ReloadTableItem
        '
        Me.ReloadTableItem.Name = "ReloadTableItem"
        Me.ReloadTableItem.Text = "Reload Table"
        '
        'RemoveTableItem
        '
        Me.RemoveTableItem.Name = "RemoveTableItem"
        Me.RemoveTableItem.Text = "Remove Table"
        '
        'RadMenuSeparatorItem1
        '
        Me.RadMenuSeparatorItem1.Name = "RadMenuSeparatorItem1"
        Me.RadMenuSeparatorItem1.Text = "RadMenuSeparatorItem1"
        Me.RadMenuSeparatorItem1.TextAlignment = System.Drawing.ContentAlignment.MiddleLeft
        '
        'SQLScriptTableItem
        '
        Me.SQLScriptTableItem.Items.AddRange(New Telerik.WinControls.RadItem() {Me.CREATETableItem, Me.ALTERTableItem, Me.DROPTableItem, Me.REORGANIZEIndexItem, Me.RadMenuSeparatorItem4, Me.CREATETriggerItem})
        Me.SQLScriptTableItem.Name = "SQLScriptTableItem"
        Me.SQLScriptTableItem.Text = "SQL Script Table"
        '
        'CREATETableItem
        '
        Me.CREATETableItem.Name = "CREATETableItem"
        Me.CREATETableItem.Text = "Create Table"
        '
        'ALTERTableItem
        '
        Me.ALTERTableItem.Name = "ALTERTableItem"
        Me.ALTERTableItem.Text = "Alter Table"
        '
        'DROPTableItem
        '
        Me.DROPTableItem.Name = "DROPTableItem"
        Me.DROPTableItem.Text = "Drop Table"
        '
        'RadMenuSeparatorItem4
        '
        Me.RadMenuSeparatorItem4.Name = "RadMenuSeparatorItem4"
        Me.RadMenuSeparatorItem4.Text = "RadMenuSeparatorItem4"
        Me.RadMenuSeparatorItem4.TextAlignment = System.Drawing.ContentAlignment.MiddleLeft
        '
        'CREATETriggerItem
        '
        Me.CREATETriggerItem.Name = "CREATETriggerItem"
        Me.CREATETriggerItem.Text = "Create Trigger"
        '
        'RadMenuSeparatorItem5
        '
        Me.RadMenuSeparatorItem5.Name = "RadMenuSeparatorItem5"
        Me.RadMenuSeparatorItem5.Text = "RadMenuSeparatorItem5"
        Me.RadMenuSeparatorItem5.TextAlignment = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ScriptTableClassItem
        '
        Me.ScriptTableClassItem.Name = "ScriptTableClassItem"
        Me.ScriptTableClassItem.Text = "Script Class"
        '
        'ContextMenuView
        '
        Me.ContextMenuView.Items.AddRange(New Telerik.WinControls.RadItem() {Me.NewViewItem, Me.EditViewItem, Me.UpdateViewItem, Me.DeleteViewItem, Me.RadMenuSeparatorItem2, Me.ReloadViewItem, Me.RadMenuSeparatorItem3, Me.ScriptViewItem})
        '
        'NewViewItem
        '
        Me.NewViewItem.Name = "NewViewItem"
        Me.NewViewItem.Text = "New View"
        '
        'EditViewItem
        '
        Me.EditViewItem.Name = "EditViewItem"
        Me.EditViewItem.Text = "Edit View"
        '
        'UpdateViewItem
        '
        Me.UpdateViewItem.Name = "UpdateViewItem"
        Me.UpdateViewItem.Text = "Update View"
        '
        'DeleteViewItem
        '
        Me.DeleteViewItem.Name = "DeleteViewItem"
        Me.DeleteViewItem.Text = "Delete View"
        '
        'RadMenuSeparatorItem2
        '
        Me.RadMenuSeparatorItem2.Name = "RadMenuSeparatorItem2"
        Me.RadMenuSeparatorItem2.Text = "RadMenuSeparatorItem2"
        Me.RadMenuSeparatorItem2.TextAlignment = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ReloadViewItem
        '
        Me.ReloadViewItem.Name = "ReloadViewItem"
        Me.ReloadViewItem.Text = "Reload View"
        '
        'RadMenuSeparatorItem3
        '
        Me.RadMenuSeparatorItem3.Name = "RadMenuSeparatorItem3"
        Me.RadMenuSeparatorItem3.Text = "RadMenuSeparatorItem3"
        Me.RadMenuSeparatorItem3.TextAlignment = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ScriptViewItem
        '
        Me.ScriptViewItem.Items.AddRange(New Telerik.WinControls.RadItem() {Me.CREATEVIEWItem, Me.ALTERVIEWItem, Me.DROPVIEWItem})
        Me.ScriptViewItem.Name = "ScriptViewItem"
        Me.ScriptViewItem.Text = "Script View"
        '
        'CREATEVIEWItem
        '
        Me.CREATEVIEWItem.Name = "CREATEVIEWItem"
        Me.CREATEVIEWItem.Text = "CREATE VIEW"
        '
        'ALTERVIEWItem
        '
        Me.ALTERVIEWItem.Name = "ALTERVIEWItem"
        Me.ALTERVIEWItem.Text = "ALTER VIEW"
        '
        'DROPVIEWItem
        '
        Me.DROPVIEWItem.Name = "DROPVIEWItem"
        Me.DROPVIEWItem.Text = "DROP VIEW"
        '
        'bClearAll
        '
        Me.bClearAll.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.bClearAll.Location = New System.Drawing.Point(6, 480)
        Me.bClearAll.Name = "bClearAll"
        Me.bClearAll.Size = New System.Drawing.Size(70, 24)
        Me.bClearAll.TabIndex = 492
        Me.bClearAll.Text = "Clear All"
        '
        'bClearWhere
        '
        Me.bClearWhere.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.bClearWhere.Location = New System.Drawing.Point(82, 480)
        Me.bClearWhere.Name = "bClearWhere"
        Me.bClearWhere.Size = New System.Drawing.Size(90, 24)
        Me.bClearWhere.TabIndex = 493
        Me.bClearWhere.Text = "Clear Where"
        '
        'bExecute
        '
        Me.bExecute.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bExecute.Image = CType(resources.GetObject("bExecute.Image"), System.Drawing.Image)
        Me.bExecute.Location = New System.Drawing.Point(766, 480)
        Me.bExecute.Name = "bExecute"
        Me.bExecute.Size = New System.Drawing.Size(80, 24)
        Me.bExecute.TabIndex = 494
        Me.bExecute.Text = "&Execute"
        Me.bExecute.TextAlignment = System.Drawing.ContentAlignment.MiddleLeft
        Me.bExecute.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'bUpdateForm
        '
        Me.bUpdateForm.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bUpdateForm.Location = New System.Drawing.Point(852, 480)
        Me.bUpdateForm.Name = "bUpdateForm"
        Me.bUpdateForm.Size = New System.Drawing.Size(105, 24)
        Me.bUpdateForm.TabIndex = 495
        Me.bUpdateForm.Text = "&Update Control"
        '
        'bCancel
        '
        Me.bCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bCancel.Location = New System.Drawing.Point(963, 480)
        Me.bCancel.Name = "bCancel"
        Me.bCancel.Size = New System.Drawing.Size(70, 24)
        Me.bCancel.TabIndex = 496
        Me.bCancel.Text = "&Cancel"
        '
        'REORGANIZEIndexItem
        '
        Me.REORGANIZEIndexItem.Name = "REORGANIZEIndexItem"
        Me.REORGANIZEIndexItem.Text = "Reorganize Index"
        '
        'FormSQLManager
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1038, 511)
        Me.Controls.Add(Me.bCancel)
        Me.Controls.Add(Me.bUpdateForm)
        Me.Controls.Add(Me.bExecute)
        Me.Controls.Add(Me.bClearWhere)
        Me.Controls.Add(Me.bClearAll)
        Me.Controls.Add(Me.RadDock)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.SizableToolWindow
        Me.Name = "FormSQLManager"
        '
        '
        '
        Me.RootElement.ApplyShapeToControl = True
        Me.RootElement.Opacity = 1.0R
        Me.Text = "SQL Manager"
        CType(Me.RadDock, System.ComponentModel.ISupportInitialize).EndInit()
        Me.RadDock.ResumeLayout(False)
        Me.TableWindow.ResumeLayout(False)
        CType(Me.TableGrid.MasterTemplate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TableGrid, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ToolTabStrip3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolTabStrip3.ResumeLayout(False)
        Me.DatabaseTreeWindow.ResumeLayout(False)
        Me.DatabaseTreeWindow.PerformLayout()
        CType(Me.SearchBox, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DatabaseTreeView, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RadSplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.RadSplitContainer1.ResumeLayout(False)
        CType(Me.ToolTabStrip1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolTabStrip1.ResumeLayout(False)
        Me.TableListWindow.ResumeLayout(False)
        CType(Me.TableListGrid.MasterTemplate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TableListGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ViewListWindow.ResumeLayout(False)
        CType(Me.ViewListGrid.MasterTemplate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ViewListGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ConstraintsWindow.ResumeLayout(False)
        CType(Me.ConstraintsGrid.MasterTemplate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ConstraintsGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.RoleListWindow.ResumeLayout(False)
        CType(Me.RoleListGrid.MasterTemplate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RoleListGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SQLGridWindow.ResumeLayout(False)
        CType(Me.Splitter2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Splitter2.ResumeLayout(False)
        CType(Me.SplitPanel2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitPanel2.ResumeLayout(False)
        CType(Me.SQLGrid.MasterTemplate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SQLGrid, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SplitPanel1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitPanel1.ResumeLayout(False)
        CType(Me.PropertyGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.JoinWindow.ResumeLayout(False)
        CType(Me.RadSplitContainer2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.RadSplitContainer2.ResumeLayout(False)
        CType(Me.splitPanel2_Renamed, System.ComponentModel.ISupportInitialize).EndInit()
        Me.splitPanel2_Renamed.ResumeLayout(False)
        CType(Me.JoinTreeView, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.splitPanel1_Renamed, System.ComponentModel.ISupportInitialize).EndInit()
        Me.splitPanel1_Renamed.ResumeLayout(False)
        CType(Me.JoinPropertyGrid, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ToolTabStrip2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolTabStrip2.ResumeLayout(False)
        Me.SQLWindow.ResumeLayout(False)
        CType(Me.SQLTextBox, System.ComponentModel.ISupportInitialize).EndInit()
        Me.MessageWindow.ResumeLayout(False)
        CType(Me.MessageTextBox, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DocumentContainer, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ToolTabStrip4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bClearAll, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bClearWhere, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bExecute, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bUpdateForm, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bCancel, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
