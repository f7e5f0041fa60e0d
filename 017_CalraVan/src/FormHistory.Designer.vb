Partial Class FormHistory
    Inherits Telerik.WinControls.UI.RadForm

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim GridViewTextBoxColumn1 As Telerik.WinControls.UI.GridViewTextBoxColumn = New Telerik.WinControls.UI.GridViewTextBoxColumn()
        Dim GridViewTextBoxColumn2 As Telerik.WinControls.UI.GridViewTextBoxColumn = New Telerik.WinControls.UI.GridViewTextBoxColumn()
        Dim GridViewTextBoxColumn3 As Telerik.WinControls.UI.GridViewTextBoxColumn = New Telerik.WinControls.UI.GridViewTextBoxColumn()
        Dim GridViewTextBoxColumn4 As Telerik.WinControls.UI.GridViewTextBoxColumn = New Telerik.WinControls.UI.GridViewTextBoxColumn()
        Dim GridViewComboBoxColumn1 As Telerik.WinControls.UI.GridViewComboBoxColumn = New Telerik.WinControls.UI.GridViewComboBoxColumn()
        Dim GridViewTextBoxColumn5 As Telerik.WinControls.UI.GridViewTextBoxColumn = New Telerik.WinControls.UI.GridViewTextBoxColumn()
        Dim GridViewTextBoxColumn6 As Telerik.WinControls.UI.GridViewTextBoxColumn = New Telerik.WinControls.UI.GridViewTextBoxColumn()
        Dim GridViewDateTimeColumn1 As Telerik.WinControls.UI.GridViewDateTimeColumn = New Telerik.WinControls.UI.GridViewDateTimeColumn()
        Dim GridViewTextBoxColumn7 As Telerik.WinControls.UI.GridViewTextBoxColumn = New Telerik.WinControls.UI.GridViewTextBoxColumn()
        Dim GridViewTextBoxColumn8 As Telerik.WinControls.UI.GridViewTextBoxColumn = New Telerik.WinControls.UI.GridViewTextBoxColumn()
        Dim GridViewCheckBoxColumn1 As Telerik.WinControls.UI.GridViewCheckBoxColumn = New Telerik.WinControls.UI.GridViewCheckBoxColumn()
        Dim TableViewDefinition1 As Telerik.WinControls.UI.TableViewDefinition = New Telerik.WinControls.UI.TableViewDefinition()
        Dim TableViewDefinition2 As Telerik.WinControls.UI.TableViewDefinition = New Telerik.WinControls.UI.TableViewDefinition()
        Me.RadSplitContainer = New Telerik.WinControls.UI.RadSplitContainer()
        Me.SplitPanel1 = New Telerik.WinControls.UI.SplitPanel()
        Me.HistoryGrid = New Telerik.WinControls.UI.RadGridView()
        Me.SplitPanel2 = New Telerik.WinControls.UI.SplitPanel()
        Me.HistoryValuesGrid = New Telerik.WinControls.UI.RadGridView()
        Me.lblTransactionList = New System.Windows.Forms.Label()
        Me.lblDBUser = New System.Windows.Forms.Label()
        Me.lblKeyValueText = New System.Windows.Forms.Label()
        Me.bRefresh = New Telerik.WinControls.UI.RadButton()
        Me.bExit = New Telerik.WinControls.UI.RadButton()
        Me.DBUserList = New Telerik.WinControls.UI.RadDropDownList()
        Me.TransactionList = New Telerik.WinControls.UI.RadDropDownList()
        Me.KeyValueText = New Telerik.WinControls.UI.RadTextBox()
        Me.bLoadUserTransactions = New Telerik.WinControls.UI.RadButton()
        Me.bLoadHistory = New Telerik.WinControls.UI.RadButton()
        Me.DBTableList = New Telerik.WinControls.UI.RadDropDownList()
        Me.lblDBTableList = New System.Windows.Forms.Label()
        Me.UserList = New Telerik.WinControls.UI.RadDropDownList()
        Me.LblUserList = New System.Windows.Forms.Label()
        Me.bLoadUsers = New Telerik.WinControls.UI.RadButton()
        Me.bToggleHistory = New Telerik.WinControls.UI.RadButton()
        Me.ActionList = New Telerik.WinControls.UI.RadDropDownList()
        Me.lblActionList = New System.Windows.Forms.Label()
        Me.bUndoSingleUpdate = New Telerik.WinControls.UI.RadButton()
        Me.bUndoTransaction = New Telerik.WinControls.UI.RadButton()
        Me.bLoadMyTransactions = New Telerik.WinControls.UI.RadButton()
        Me.cDBUser = New Telerik.WinControls.UI.RadCheckBox()
        Me.cUser = New Telerik.WinControls.UI.RadCheckBox()
        Me.cTransaction = New Telerik.WinControls.UI.RadCheckBox()
        Me.cDBTable = New Telerik.WinControls.UI.RadCheckBox()
        Me.cAction = New Telerik.WinControls.UI.RadCheckBox()
        Me.cKeyValue = New Telerik.WinControls.UI.RadCheckBox()
        Me.RadPageView = New Telerik.WinControls.UI.RadPageView()
        Me.Page1 = New Telerik.WinControls.UI.RadPageViewPage()
        Me.Page2 = New Telerik.WinControls.UI.RadPageViewPage()
        Me.WebBrowser = New System.Windows.Forms.WebBrowser()
        Me.bAlignUsers = New Telerik.WinControls.UI.RadButton()
        CType(Me.RadSplitContainer, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.RadSplitContainer.SuspendLayout()
        CType(Me.SplitPanel1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitPanel1.SuspendLayout()
        CType(Me.HistoryGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.HistoryGrid.MasterTemplate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SplitPanel2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitPanel2.SuspendLayout()
        CType(Me.HistoryValuesGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.HistoryValuesGrid.MasterTemplate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bRefresh, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bExit, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DBUserList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TransactionList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.KeyValueText, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bLoadUserTransactions, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bLoadHistory, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DBTableList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.UserList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bLoadUsers, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bToggleHistory, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ActionList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bUndoSingleUpdate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bUndoTransaction, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bLoadMyTransactions, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cDBUser, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cUser, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cTransaction, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cDBTable, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cAction, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cKeyValue, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RadPageView, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.RadPageView.SuspendLayout()
        Me.Page1.SuspendLayout()
        Me.Page2.SuspendLayout()
        CType(Me.bAlignUsers, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'RadSplitContainer
        '
        Me.RadSplitContainer.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.RadSplitContainer.Controls.Add(Me.SplitPanel1)
        Me.RadSplitContainer.Controls.Add(Me.SplitPanel2)
        Me.RadSplitContainer.Dock = System.Windows.Forms.DockStyle.Fill
        Me.RadSplitContainer.Location = New System.Drawing.Point(0, 0)
        Me.RadSplitContainer.Name = "RadSplitContainer"
        '
        '
        '
        Me.RadSplitContainer.RootElement.MinSize = New System.Drawing.Size(0, 0)
        Me.RadSplitContainer.Size = New System.Drawing.Size(948, 305)
        Me.RadSplitContainer.TabIndex = 232
        Me.RadSplitContainer.TabStop = False
        '
        'SplitPanel1
        '
        Me.SplitPanel1.Controls.Add(Me.HistoryGrid)
        Me.SplitPanel1.Location = New System.Drawing.Point(0, 0)
        Me.SplitPanel1.Name = "SplitPanel1"
        '
        '
        '
        Me.SplitPanel1.RootElement.MinSize = New System.Drawing.Size(0, 0)
        Me.SplitPanel1.Size = New System.Drawing.Size(587, 303)
        Me.SplitPanel1.SizeInfo.AutoSizeScale = New System.Drawing.SizeF(0.1232804!, 0.0!)
        Me.SplitPanel1.SizeInfo.SplitterCorrection = New System.Drawing.Size(104, 0)
        Me.SplitPanel1.TabIndex = 0
        Me.SplitPanel1.TabStop = False
        Me.SplitPanel1.Text = "SplitPanel1"
        '
        'HistoryGrid
        '
        Me.HistoryGrid.Dock = System.Windows.Forms.DockStyle.Fill
        Me.HistoryGrid.Location = New System.Drawing.Point(0, 0)
        '
        '
        '
        Me.HistoryGrid.MasterTemplate.AllowAddNewRow = False
        Me.HistoryGrid.MasterTemplate.AllowColumnReorder = False
        Me.HistoryGrid.MasterTemplate.AllowDeleteRow = False
        Me.HistoryGrid.MasterTemplate.AllowDragToGroup = False
        Me.HistoryGrid.MasterTemplate.AllowEditRow = False
        Me.HistoryGrid.MasterTemplate.AllowRowReorder = True
        Me.HistoryGrid.MasterTemplate.AutoSizeColumnsMode = Telerik.WinControls.UI.GridViewAutoSizeColumnsMode.Fill
        GridViewTextBoxColumn1.FieldName = "TransactionId"
        GridViewTextBoxColumn1.HeaderText = "TransactionId"
        GridViewTextBoxColumn1.HeaderTextAlignment = System.Drawing.ContentAlignment.MiddleLeft
        GridViewTextBoxColumn1.MaxWidth = 200
        GridViewTextBoxColumn1.MinWidth = 70
        GridViewTextBoxColumn1.Name = "TransactionId"
        GridViewTextBoxColumn1.TextAlignment = System.Drawing.ContentAlignment.MiddleRight
        GridViewTextBoxColumn1.Width = 70
        GridViewTextBoxColumn2.FieldName = "Sequence"
        GridViewTextBoxColumn2.HeaderText = "Sequence"
        GridViewTextBoxColumn2.HeaderTextAlignment = System.Drawing.ContentAlignment.MiddleLeft
        GridViewTextBoxColumn2.MaxWidth = 200
        GridViewTextBoxColumn2.MinWidth = 60
        GridViewTextBoxColumn2.Name = "Sequence"
        GridViewTextBoxColumn2.TextAlignment = System.Drawing.ContentAlignment.MiddleRight
        GridViewTextBoxColumn2.Width = 60
        GridViewTextBoxColumn3.FieldName = "HistoryId"
        GridViewTextBoxColumn3.HeaderText = "HistoryId"
        GridViewTextBoxColumn3.HeaderTextAlignment = System.Drawing.ContentAlignment.MiddleLeft
        GridViewTextBoxColumn3.MaxWidth = 200
        GridViewTextBoxColumn3.MinWidth = 70
        GridViewTextBoxColumn3.Name = "HistoryId"
        GridViewTextBoxColumn3.Width = 70
        GridViewTextBoxColumn4.FieldName = "DBTable"
        GridViewTextBoxColumn4.HeaderText = "DBTable"
        GridViewTextBoxColumn4.HeaderTextAlignment = System.Drawing.ContentAlignment.MiddleLeft
        GridViewTextBoxColumn4.MaxWidth = 200
        GridViewTextBoxColumn4.MinWidth = 70
        GridViewTextBoxColumn4.Name = "DBTable"
        GridViewTextBoxColumn4.Width = 70
        GridViewComboBoxColumn1.FieldName = "Action"
        GridViewComboBoxColumn1.HeaderText = "Action"
        GridViewComboBoxColumn1.HeaderTextAlignment = System.Drawing.ContentAlignment.MiddleLeft
        GridViewComboBoxColumn1.MaxWidth = 100
        GridViewComboBoxColumn1.MinWidth = 70
        GridViewComboBoxColumn1.Name = "Action"
        GridViewComboBoxColumn1.Width = 70
        GridViewTextBoxColumn5.FieldName = "Username"
        GridViewTextBoxColumn5.HeaderText = "Username"
        GridViewTextBoxColumn5.HeaderTextAlignment = System.Drawing.ContentAlignment.MiddleLeft
        GridViewTextBoxColumn5.MaxWidth = 200
        GridViewTextBoxColumn5.MinWidth = 70
        GridViewTextBoxColumn5.Name = "Username"
        GridViewTextBoxColumn5.Width = 70
        GridViewTextBoxColumn6.FieldName = "DBUsername"
        GridViewTextBoxColumn6.HeaderText = "DBUsername"
        GridViewTextBoxColumn6.HeaderTextAlignment = System.Drawing.ContentAlignment.MiddleLeft
        GridViewTextBoxColumn6.MaxWidth = 200
        GridViewTextBoxColumn6.MinWidth = 90
        GridViewTextBoxColumn6.Name = "DBUsername"
        GridViewTextBoxColumn6.Width = 90
        GridViewDateTimeColumn1.FieldName = "Date"
        GridViewDateTimeColumn1.HeaderText = "Date"
        GridViewDateTimeColumn1.HeaderTextAlignment = System.Drawing.ContentAlignment.MiddleLeft
        GridViewDateTimeColumn1.MaxWidth = 120
        GridViewDateTimeColumn1.MinWidth = 120
        GridViewDateTimeColumn1.Name = "Date"
        GridViewDateTimeColumn1.Width = 120
        GridViewTextBoxColumn7.FieldName = "Key"
        GridViewTextBoxColumn7.HeaderText = "Key"
        GridViewTextBoxColumn7.HeaderTextAlignment = System.Drawing.ContentAlignment.MiddleLeft
        GridViewTextBoxColumn7.IsVisible = False
        GridViewTextBoxColumn7.MaxWidth = 200
        GridViewTextBoxColumn7.MinWidth = 70
        GridViewTextBoxColumn7.Name = "Key"
        GridViewTextBoxColumn7.Width = 70
        GridViewTextBoxColumn8.FieldName = "KeyValue"
        GridViewTextBoxColumn8.HeaderText = "KeyValue"
        GridViewTextBoxColumn8.HeaderTextAlignment = System.Drawing.ContentAlignment.MiddleLeft
        GridViewTextBoxColumn8.MaxWidth = 200
        GridViewTextBoxColumn8.MinWidth = 90
        GridViewTextBoxColumn8.Name = "KeyValue"
        GridViewTextBoxColumn8.Width = 90
        GridViewCheckBoxColumn1.FieldName = "Undone"
        GridViewCheckBoxColumn1.HeaderText = "Undone"
        GridViewCheckBoxColumn1.HeaderTextAlignment = System.Drawing.ContentAlignment.MiddleLeft
        GridViewCheckBoxColumn1.MaxWidth = 90
        GridViewCheckBoxColumn1.MinWidth = 60
        GridViewCheckBoxColumn1.Name = "Undone"
        GridViewCheckBoxColumn1.TextAlignment = System.Drawing.ContentAlignment.MiddleCenter
        GridViewCheckBoxColumn1.Width = 60
        Me.HistoryGrid.MasterTemplate.Columns.AddRange(New Telerik.WinControls.UI.GridViewDataColumn() {GridViewTextBoxColumn1, GridViewTextBoxColumn2, GridViewTextBoxColumn3, GridViewTextBoxColumn4, GridViewComboBoxColumn1, GridViewTextBoxColumn5, GridViewTextBoxColumn6, GridViewDateTimeColumn1, GridViewTextBoxColumn7, GridViewTextBoxColumn8, GridViewCheckBoxColumn1})
        Me.HistoryGrid.MasterTemplate.MultiSelect = True
        Me.HistoryGrid.MasterTemplate.ShowFilteringRow = False
        Me.HistoryGrid.MasterTemplate.ViewDefinition = TableViewDefinition1
        Me.HistoryGrid.Name = "HistoryGrid"
        Me.HistoryGrid.ShowGroupPanel = False
        Me.HistoryGrid.Size = New System.Drawing.Size(587, 303)
        Me.HistoryGrid.TabIndex = 5
        '
        'SplitPanel2
        '
        Me.SplitPanel2.Controls.Add(Me.HistoryValuesGrid)
        Me.SplitPanel2.Location = New System.Drawing.Point(591, 0)
        Me.SplitPanel2.Name = "SplitPanel2"
        '
        '
        '
        Me.SplitPanel2.RootElement.MinSize = New System.Drawing.Size(0, 0)
        Me.SplitPanel2.Size = New System.Drawing.Size(355, 303)
        Me.SplitPanel2.SizeInfo.AutoSizeScale = New System.Drawing.SizeF(-0.1232804!, 0.0!)
        Me.SplitPanel2.SizeInfo.SplitterCorrection = New System.Drawing.Size(-104, 0)
        Me.SplitPanel2.TabIndex = 1
        Me.SplitPanel2.TabStop = False
        Me.SplitPanel2.Text = "SplitPanel2"
        '
        'HistoryValuesGrid
        '
        Me.HistoryValuesGrid.Dock = System.Windows.Forms.DockStyle.Fill
        Me.HistoryValuesGrid.Location = New System.Drawing.Point(0, 0)
        '
        '
        '
        Me.HistoryValuesGrid.MasterTemplate.AllowAddNewRow = False
        Me.HistoryValuesGrid.MasterTemplate.AllowColumnReorder = False
        Me.HistoryValuesGrid.MasterTemplate.AllowDeleteRow = False
        Me.HistoryValuesGrid.MasterTemplate.AllowDragToGroup = False
        Me.HistoryValuesGrid.MasterTemplate.AllowEditRow = False
        Me.HistoryValuesGrid.MasterTemplate.AllowRowReorder = True
        Me.HistoryValuesGrid.MasterTemplate.AutoSizeColumnsMode = Telerik.WinControls.UI.GridViewAutoSizeColumnsMode.Fill
        Me.HistoryValuesGrid.MasterTemplate.MultiSelect = True
        Me.HistoryValuesGrid.MasterTemplate.ShowFilteringRow = False
        Me.HistoryValuesGrid.MasterTemplate.ViewDefinition = TableViewDefinition2
        Me.HistoryValuesGrid.Name = "HistoryValuesGrid"
        Me.HistoryValuesGrid.ShowGroupPanel = False
        Me.HistoryValuesGrid.Size = New System.Drawing.Size(355, 303)
        Me.HistoryValuesGrid.TabIndex = 4
        '
        'lblTransactionList
        '
        Me.lblTransactionList.Location = New System.Drawing.Point(6, 65)
        Me.lblTransactionList.Name = "lblTransactionList"
        Me.lblTransactionList.Size = New System.Drawing.Size(131, 18)
        Me.lblTransactionList.TabIndex = 234
        Me.lblTransactionList.Text = "Transaction:"
        '
        'lblDBUser
        '
        Me.lblDBUser.Location = New System.Drawing.Point(6, 13)
        Me.lblDBUser.Name = "lblDBUser"
        Me.lblDBUser.Size = New System.Drawing.Size(131, 18)
        Me.lblDBUser.TabIndex = 236
        Me.lblDBUser.Text = "DB User:"
        '
        'lblKeyValueText
        '
        Me.lblKeyValueText.Location = New System.Drawing.Point(6, 145)
        Me.lblKeyValueText.Name = "lblKeyValueText"
        Me.lblKeyValueText.Size = New System.Drawing.Size(131, 18)
        Me.lblKeyValueText.TabIndex = 242
        Me.lblKeyValueText.Text = "Key Value:"
        '
        'bRefresh
        '
        Me.bRefresh.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bRefresh.Location = New System.Drawing.Point(681, 558)
        Me.bRefresh.Name = "bRefresh"
        Me.bRefresh.Size = New System.Drawing.Size(143, 24)
        Me.bRefresh.TabIndex = 493
        Me.bRefresh.Text = "Refresh"
        '
        'bExit
        '
        Me.bExit.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bExit.Location = New System.Drawing.Point(830, 558)
        Me.bExit.Name = "bExit"
        Me.bExit.Size = New System.Drawing.Size(130, 24)
        Me.bExit.TabIndex = 492
        Me.bExit.Text = "Exit"
        '
        'DBUserList
        '
        Me.DBUserList.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DBUserList.AutoCompleteDisplayMember = Nothing
        Me.DBUserList.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.DBUserList.AutoCompleteValueMember = Nothing
        Me.DBUserList.DropDownAnimationEnabled = True
        Me.DBUserList.DropDownSizingMode = Telerik.WinControls.UI.SizingMode.UpDownAndRightBottom
        Me.DBUserList.Location = New System.Drawing.Point(143, 12)
        Me.DBUserList.Name = "DBUserList"
        '
        '
        '
        Me.DBUserList.RootElement.UseDefaultDisabledPaint = True
        Me.DBUserList.Size = New System.Drawing.Size(817, 20)
        Me.DBUserList.TabIndex = 548
        '
        'TransactionList
        '
        Me.TransactionList.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TransactionList.AutoCompleteDisplayMember = Nothing
        Me.TransactionList.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.TransactionList.AutoCompleteValueMember = Nothing
        Me.TransactionList.DropDownAnimationEnabled = True
        Me.TransactionList.DropDownSizingMode = Telerik.WinControls.UI.SizingMode.UpDownAndRightBottom
        Me.TransactionList.Location = New System.Drawing.Point(143, 64)
        Me.TransactionList.Name = "TransactionList"
        '
        '
        '
        Me.TransactionList.RootElement.UseDefaultDisabledPaint = True
        Me.TransactionList.Size = New System.Drawing.Size(817, 20)
        Me.TransactionList.TabIndex = 547
        '
        'KeyValueText
        '
        Me.KeyValueText.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.KeyValueText.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.KeyValueText.Location = New System.Drawing.Point(143, 143)
        Me.KeyValueText.Name = "KeyValueText"
        '
        '
        '
        Me.KeyValueText.RootElement.UseDefaultDisabledPaint = True
        Me.KeyValueText.Size = New System.Drawing.Size(817, 20)
        Me.KeyValueText.TabIndex = 549
        '
        'bLoadUserTransactions
        '
        Me.bLoadUserTransactions.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.bLoadUserTransactions.Location = New System.Drawing.Point(9, 528)
        Me.bLoadUserTransactions.Name = "bLoadUserTransactions"
        Me.bLoadUserTransactions.Size = New System.Drawing.Size(150, 24)
        Me.bLoadUserTransactions.TabIndex = 550
        Me.bLoadUserTransactions.Text = "Load User Transactions"
        '
        'bLoadHistory
        '
        Me.bLoadHistory.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.bLoadHistory.Location = New System.Drawing.Point(321, 528)
        Me.bLoadHistory.Name = "bLoadHistory"
        Me.bLoadHistory.Size = New System.Drawing.Size(130, 24)
        Me.bLoadHistory.TabIndex = 551
        Me.bLoadHistory.Text = "Load History"
        '
        'DBTableList
        '
        Me.DBTableList.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DBTableList.AutoCompleteDisplayMember = Nothing
        Me.DBTableList.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.DBTableList.AutoCompleteValueMember = Nothing
        Me.DBTableList.DropDownAnimationEnabled = True
        Me.DBTableList.DropDownSizingMode = Telerik.WinControls.UI.SizingMode.UpDownAndRightBottom
        Me.DBTableList.Location = New System.Drawing.Point(143, 90)
        Me.DBTableList.Name = "DBTableList"
        '
        '
        '
        Me.DBTableList.RootElement.UseDefaultDisabledPaint = True
        Me.DBTableList.Size = New System.Drawing.Size(817, 20)
        Me.DBTableList.TabIndex = 553
        '
        'lblDBTableList
        '
        Me.lblDBTableList.Location = New System.Drawing.Point(6, 91)
        Me.lblDBTableList.Name = "lblDBTableList"
        Me.lblDBTableList.Size = New System.Drawing.Size(131, 18)
        Me.lblDBTableList.TabIndex = 552
        Me.lblDBTableList.Text = "DB Table:"
        '
        'UserList
        '
        Me.UserList.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UserList.AutoCompleteDisplayMember = Nothing
        Me.UserList.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.UserList.AutoCompleteValueMember = Nothing
        Me.UserList.DropDownAnimationEnabled = True
        Me.UserList.DropDownSizingMode = Telerik.WinControls.UI.SizingMode.UpDownAndRightBottom
        Me.UserList.Location = New System.Drawing.Point(143, 38)
        Me.UserList.Name = "UserList"
        '
        '
        '
        Me.UserList.RootElement.UseDefaultDisabledPaint = True
        Me.UserList.Size = New System.Drawing.Size(817, 20)
        Me.UserList.TabIndex = 555
        '
        'LblUserList
        '
        Me.LblUserList.Location = New System.Drawing.Point(6, 39)
        Me.LblUserList.Name = "LblUserList"
        Me.LblUserList.Size = New System.Drawing.Size(131, 18)
        Me.LblUserList.TabIndex = 554
        Me.LblUserList.Text = "GeoGIS User:"
        '
        'bLoadUsers
        '
        Me.bLoadUsers.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.bLoadUsers.Location = New System.Drawing.Point(165, 558)
        Me.bLoadUsers.Name = "bLoadUsers"
        Me.bLoadUsers.Size = New System.Drawing.Size(150, 24)
        Me.bLoadUsers.TabIndex = 556
        Me.bLoadUsers.Text = "Load Users"
        '
        'bToggleHistory
        '
        Me.bToggleHistory.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.bToggleHistory.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.bToggleHistory.Location = New System.Drawing.Point(9, 558)
        Me.bToggleHistory.Name = "bToggleHistory"
        Me.bToggleHistory.Size = New System.Drawing.Size(150, 24)
        Me.bToggleHistory.TabIndex = 559
        Me.bToggleHistory.Text = "History On/Off"
        '
        'ActionList
        '
        Me.ActionList.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ActionList.AutoCompleteDisplayMember = Nothing
        Me.ActionList.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.ActionList.AutoCompleteValueMember = Nothing
        Me.ActionList.DropDownAnimationEnabled = True
        Me.ActionList.DropDownSizingMode = Telerik.WinControls.UI.SizingMode.UpDownAndRightBottom
        Me.ActionList.Location = New System.Drawing.Point(143, 116)
        Me.ActionList.Name = "ActionList"
        '
        '
        '
        Me.ActionList.RootElement.UseDefaultDisabledPaint = True
        Me.ActionList.Size = New System.Drawing.Size(817, 20)
        Me.ActionList.TabIndex = 561
        '
        'lblActionList
        '
        Me.lblActionList.Location = New System.Drawing.Point(6, 117)
        Me.lblActionList.Name = "lblActionList"
        Me.lblActionList.Size = New System.Drawing.Size(131, 18)
        Me.lblActionList.TabIndex = 560
        Me.lblActionList.Text = "Action:"
        '
        'bUndoSingleUpdate
        '
        Me.bUndoSingleUpdate.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bUndoSingleUpdate.Location = New System.Drawing.Point(681, 528)
        Me.bUndoSingleUpdate.Name = "bUndoSingleUpdate"
        Me.bUndoSingleUpdate.Size = New System.Drawing.Size(143, 24)
        Me.bUndoSingleUpdate.TabIndex = 562
        Me.bUndoSingleUpdate.Text = "Undo Single Update"
        '
        'bUndoTransaction
        '
        Me.bUndoTransaction.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bUndoTransaction.Location = New System.Drawing.Point(830, 528)
        Me.bUndoTransaction.Name = "bUndoTransaction"
        Me.bUndoTransaction.Size = New System.Drawing.Size(130, 24)
        Me.bUndoTransaction.TabIndex = 563
        Me.bUndoTransaction.Text = "Undo Transaction"
        '
        'bLoadMyTransactions
        '
        Me.bLoadMyTransactions.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.bLoadMyTransactions.Location = New System.Drawing.Point(165, 528)
        Me.bLoadMyTransactions.Name = "bLoadMyTransactions"
        Me.bLoadMyTransactions.Size = New System.Drawing.Size(150, 24)
        Me.bLoadMyTransactions.TabIndex = 564
        Me.bLoadMyTransactions.Text = "Load My Transactions"
        '
        'cDBUser
        '
        Me.cDBUser.Location = New System.Drawing.Point(122, 13)
        Me.cDBUser.Name = "cDBUser"
        Me.cDBUser.Size = New System.Drawing.Size(15, 15)
        Me.cDBUser.TabIndex = 565
        '
        'cUser
        '
        Me.cUser.Location = New System.Drawing.Point(122, 39)
        Me.cUser.Name = "cUser"
        Me.cUser.Size = New System.Drawing.Size(15, 15)
        Me.cUser.TabIndex = 566
        '
        'cTransaction
        '
        Me.cTransaction.Location = New System.Drawing.Point(122, 65)
        Me.cTransaction.Name = "cTransaction"
        Me.cTransaction.Size = New System.Drawing.Size(15, 15)
        Me.cTransaction.TabIndex = 567
        '
        'cDBTable
        '
        Me.cDBTable.Location = New System.Drawing.Point(122, 91)
        Me.cDBTable.Name = "cDBTable"
        Me.cDBTable.Size = New System.Drawing.Size(15, 15)
        Me.cDBTable.TabIndex = 568
        '
        'cAction
        '
        Me.cAction.Location = New System.Drawing.Point(122, 117)
        Me.cAction.Name = "cAction"
        Me.cAction.Size = New System.Drawing.Size(15, 15)
        Me.cAction.TabIndex = 569
        '
        'cKeyValue
        '
        Me.cKeyValue.Location = New System.Drawing.Point(122, 145)
        Me.cKeyValue.Name = "cKeyValue"
        Me.cKeyValue.Size = New System.Drawing.Size(15, 15)
        Me.cKeyValue.TabIndex = 570
        '
        'RadPageView
        '
        Me.RadPageView.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RadPageView.Controls.Add(Me.Page1)
        Me.RadPageView.Controls.Add(Me.Page2)
        Me.RadPageView.Location = New System.Drawing.Point(0, 169)
        Me.RadPageView.Name = "RadPageView"
        Me.RadPageView.SelectedPage = Me.Page1
        Me.RadPageView.Size = New System.Drawing.Size(969, 353)
        Me.RadPageView.TabIndex = 571
        '
        'Page1
        '
        Me.Page1.Controls.Add(Me.RadSplitContainer)
        Me.Page1.ItemSize = New System.Drawing.SizeF(52.0!, 28.0!)
        Me.Page1.Location = New System.Drawing.Point(10, 37)
        Me.Page1.Name = "Page1"
        Me.Page1.Size = New System.Drawing.Size(948, 305)
        Me.Page1.Text = "History"
        '
        'Page2
        '
        Me.Page2.Controls.Add(Me.WebBrowser)
        Me.Page2.ItemSize = New System.Drawing.SizeF(35.0!, 28.0!)
        Me.Page2.Location = New System.Drawing.Point(10, 37)
        Me.Page2.Name = "Page2"
        Me.Page2.Size = New System.Drawing.Size(948, 305)
        Me.Page2.Text = "Log"
        '
        'WebBrowser
        '
        Me.WebBrowser.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WebBrowser.Location = New System.Drawing.Point(0, 0)
        Me.WebBrowser.MinimumSize = New System.Drawing.Size(20, 20)
        Me.WebBrowser.Name = "WebBrowser"
        Me.WebBrowser.Size = New System.Drawing.Size(948, 305)
        Me.WebBrowser.TabIndex = 2
        '
        'bAlignUsers
        '
        Me.bAlignUsers.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.bAlignUsers.Location = New System.Drawing.Point(321, 558)
        Me.bAlignUsers.Name = "bAlignUsers"
        Me.bAlignUsers.Size = New System.Drawing.Size(130, 24)
        Me.bAlignUsers.TabIndex = 572
        Me.bAlignUsers.Text = "Align Users"
        '
        'FormHistory
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(969, 599)
        Me.Controls.Add(Me.bAlignUsers)
        Me.Controls.Add(Me.RadPageView)
        Me.Controls.Add(Me.cKeyValue)
        Me.Controls.Add(Me.cAction)
        Me.Controls.Add(Me.cDBTable)
        Me.Controls.Add(Me.cTransaction)
        Me.Controls.Add(Me.cUser)
        Me.Controls.Add(Me.cDBUser)
        Me.Controls.Add(Me.bLoadMyTransactions)
        Me.Controls.Add(Me.bUndoTransaction)
        Me.Controls.Add(Me.bUndoSingleUpdate)
        Me.Controls.Add(Me.ActionList)
        Me.Controls.Add(Me.lblActionList)
        Me.Controls.Add(Me.bToggleHistory)
        Me.Controls.Add(Me.bLoadUsers)
        Me.Controls.Add(Me.UserList)
        Me.Controls.Add(Me.LblUserList)
        Me.Controls.Add(Me.DBTableList)
        Me.Controls.Add(Me.lblDBTableList)
        Me.Controls.Add(Me.bLoadHistory)
        Me.Controls.Add(Me.bLoadUserTransactions)
        Me.Controls.Add(Me.KeyValueText)
        Me.Controls.Add(Me.DBUserList)
        Me.Controls.Add(Me.TransactionList)
        Me.Controls.Add(Me.bRefresh)
        Me.Controls.Add(Me.bExit)
        Me.Controls.Add(Me.lblKeyValueText)
        Me.Controls.Add(Me.lblDBUser)
        Me.Controls.Add(Me.lblTransactionList)
        Me.Name = "FormHistory"
        Me.RootElement.ApplyShapeToControl = True
        Me.Text = "History"
        CType(Me.RadSplitContainer, System.ComponentModel.ISupportInitialize).EndInit()
        Me.RadSplitContainer.ResumeLayout(False)
        CType(Me.SplitPanel1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitPanel1.ResumeLayout(False)
        CType(Me.HistoryGrid.MasterTemplate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.HistoryGrid, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SplitPanel2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitPanel2.ResumeLayout(False)
        CType(Me.HistoryValuesGrid.MasterTemplate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.HistoryValuesGrid, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bRefresh, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bExit, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DBUserList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TransactionList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.KeyValueText, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bLoadUserTransactions, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bLoadHistory, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DBTableList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.UserList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bLoadUsers, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bToggleHistory, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ActionList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bUndoSingleUpdate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bUndoTransaction, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bLoadMyTransactions, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cDBUser, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cUser, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cTransaction, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cDBTable, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cAction, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cKeyValue, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RadPageView, System.ComponentModel.ISupportInitialize).EndInit()
        Me.RadPageView.ResumeLayout(False)
        Me.Page1.ResumeLayout(False)
        Me.Page2.ResumeLayout(False)
        CType(Me.bAlignUsers, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
