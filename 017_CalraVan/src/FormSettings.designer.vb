<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormSettings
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
        Me.lblDBName = New System.Windows.Forms.Label()
        Me.DBSystem = New System.Windows.Forms.ComboBox()
        Me.DBDraw = New System.Windows.Forms.ComboBox()
        Me.lblDBDraw = New System.Windows.Forms.Label()
        Me.DBSystemType = New System.Windows.Forms.ComboBox()
        Me.DBDrawType = New System.Windows.Forms.ComboBox()
        Me.bFindDBSystem = New System.Windows.Forms.Button()
        Me.lblDBSystem = New System.Windows.Forms.Label()
        Me.bFindDBDraw = New System.Windows.Forms.Button()
        Me.lblDBType = New System.Windows.Forms.Label()
        Me.DBImport = New System.Windows.Forms.ComboBox()
        Me.DBChart = New System.Windows.Forms.ComboBox()
        Me.lblDBChart = New System.Windows.Forms.Label()
        Me.DBImportType = New System.Windows.Forms.ComboBox()
        Me.DBChartType = New System.Windows.Forms.ComboBox()
        Me.bFindDBImport = New System.Windows.Forms.Button()
        Me.lblDBImport = New System.Windows.Forms.Label()
        Me.bFindDBChart = New System.Windows.Forms.Button()
        Me.DBMap = New System.Windows.Forms.ComboBox()
        Me.lblDBMap = New System.Windows.Forms.Label()
        Me.DBMapType = New System.Windows.Forms.ComboBox()
        Me.bFindDBMap = New System.Windows.Forms.Button()
        Me.DBGIS = New System.Windows.Forms.ComboBox()
        Me.lblDBGIS = New System.Windows.Forms.Label()
        Me.DBGISType = New System.Windows.Forms.ComboBox()
        Me.bFindDBGIS = New System.Windows.Forms.Button()
        Me.DBSystemConnect = New System.Windows.Forms.TextBox()
        Me.DBImportConnect = New System.Windows.Forms.TextBox()
        Me.DBDrawConnect = New System.Windows.Forms.TextBox()
        Me.DBMapConnect = New System.Windows.Forms.TextBox()
        Me.DBGISConnect = New System.Windows.Forms.TextBox()
        Me.DBChartConnect = New System.Windows.Forms.TextBox()
        Me.lblDBConnect = New System.Windows.Forms.Label()
        Me.bSave = New Telerik.WinControls.UI.RadButton()
        Me.bExit = New Telerik.WinControls.UI.RadButton()
        Me.bDefault = New Telerik.WinControls.UI.RadButton()
        Me.bBackup = New Telerik.WinControls.UI.RadButton()
        Me.AppPath = New System.Windows.Forms.TextBox()
        Me.lblAppPath = New System.Windows.Forms.Label()
        Me.bFindAppPath = New System.Windows.Forms.Button()
        Me.DbPath = New System.Windows.Forms.TextBox()
        Me.lblDbPath = New System.Windows.Forms.Label()
        Me.bFindDbPath = New System.Windows.Forms.Button()
        Me.WorkPath = New System.Windows.Forms.TextBox()
        Me.lblWorkPath = New System.Windows.Forms.Label()
        Me.bFindWorkPath = New System.Windows.Forms.Button()
        Me.DBMBuilderConnect = New System.Windows.Forms.TextBox()
        Me.DBMBuilder = New System.Windows.Forms.ComboBox()
        Me.lblMBuilder = New System.Windows.Forms.Label()
        Me.DBMBuilderType = New System.Windows.Forms.ComboBox()
        Me.bFindDBMBuilder = New System.Windows.Forms.Button()
        Me.DBQuickImportConnect = New System.Windows.Forms.TextBox()
        Me.DBQuickImport = New System.Windows.Forms.ComboBox()
        Me.DBQuickImportType = New System.Windows.Forms.ComboBox()
        Me.bFindDBQuickImport = New System.Windows.Forms.Button()
        Me.lblDBQuickImport = New System.Windows.Forms.Label()
        CType(Me.bSave, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bExit, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bDefault, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bBackup, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblDBName
        '
        Me.lblDBName.Location = New System.Drawing.Point(277, 9)
        Me.lblDBName.Name = "lblDBName"
        Me.lblDBName.Size = New System.Drawing.Size(139, 16)
        Me.lblDBName.TabIndex = 55
        Me.lblDBName.Text = "Database Name:"
        '
        'DBSystem
        '
        Me.DBSystem.DropDownWidth = 150
        Me.DBSystem.FormattingEnabled = True
        Me.DBSystem.ItemHeight = 13
        Me.DBSystem.Location = New System.Drawing.Point(279, 33)
        Me.DBSystem.MaxDropDownItems = 24
        Me.DBSystem.Name = "DBSystem"
        Me.DBSystem.Size = New System.Drawing.Size(139, 21)
        Me.DBSystem.Sorted = True
        Me.DBSystem.TabIndex = 2
        '
        'DBDraw
        '
        Me.DBDraw.DropDownWidth = 150
        Me.DBDraw.FormattingEnabled = True
        Me.DBDraw.ItemHeight = 13
        Me.DBDraw.Location = New System.Drawing.Point(280, 111)
        Me.DBDraw.MaxDropDownItems = 24
        Me.DBDraw.Name = "DBDraw"
        Me.DBDraw.Size = New System.Drawing.Size(139, 21)
        Me.DBDraw.Sorted = True
        Me.DBDraw.TabIndex = 8
        '
        'lblDBDraw
        '
        Me.lblDBDraw.Location = New System.Drawing.Point(12, 114)
        Me.lblDBDraw.Name = "lblDBDraw"
        Me.lblDBDraw.Size = New System.Drawing.Size(160, 19)
        Me.lblDBDraw.TabIndex = 61
        Me.lblDBDraw.Text = "4. Drawing Database:"
        '
        'DBSystemType
        '
        Me.DBSystemType.FormattingEnabled = True
        Me.DBSystemType.ItemHeight = 13
        Me.DBSystemType.Items.AddRange(New Object() {"Microsoft Access", "SQL Server", "Oracle", "Web Service", "Web Service - GEUS"})
        Me.DBSystemType.Location = New System.Drawing.Point(182, 33)
        Me.DBSystemType.Name = "DBSystemType"
        Me.DBSystemType.Size = New System.Drawing.Size(91, 21)
        Me.DBSystemType.TabIndex = 1
        '
        'DBDrawType
        '
        Me.DBDrawType.FormattingEnabled = True
        Me.DBDrawType.ItemHeight = 13
        Me.DBDrawType.Items.AddRange(New Object() {"Microsoft Access", "SQL Server", "Oracle", "Web Service", "Web Service - GEUS"})
        Me.DBDrawType.Location = New System.Drawing.Point(182, 111)
        Me.DBDrawType.Name = "DBDrawType"
        Me.DBDrawType.Size = New System.Drawing.Size(91, 21)
        Me.DBDrawType.TabIndex = 7
        '
        'bFindDBSystem
        '
        Me.bFindDBSystem.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bFindDBSystem.Location = New System.Drawing.Point(735, 33)
        Me.bFindDBSystem.Name = "bFindDBSystem"
        Me.bFindDBSystem.Size = New System.Drawing.Size(22, 20)
        Me.bFindDBSystem.TabIndex = 3
        Me.bFindDBSystem.Text = ".."
        '
        'lblDBSystem
        '
        Me.lblDBSystem.Location = New System.Drawing.Point(12, 37)
        Me.lblDBSystem.Name = "lblDBSystem"
        Me.lblDBSystem.Size = New System.Drawing.Size(160, 19)
        Me.lblDBSystem.TabIndex = 60
        Me.lblDBSystem.Text = "1. System Database:"
        '
        'bFindDBDraw
        '
        Me.bFindDBDraw.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bFindDBDraw.Location = New System.Drawing.Point(735, 111)
        Me.bFindDBDraw.Name = "bFindDBDraw"
        Me.bFindDBDraw.Size = New System.Drawing.Size(22, 20)
        Me.bFindDBDraw.TabIndex = 9
        Me.bFindDBDraw.Text = ".."
        '
        'lblDBType
        '
        Me.lblDBType.Location = New System.Drawing.Point(179, 9)
        Me.lblDBType.Name = "lblDBType"
        Me.lblDBType.Size = New System.Drawing.Size(89, 16)
        Me.lblDBType.TabIndex = 54
        Me.lblDBType.Text = "Database Type"
        '
        'DBImport
        '
        Me.DBImport.DropDownWidth = 150
        Me.DBImport.FormattingEnabled = True
        Me.DBImport.ItemHeight = 13
        Me.DBImport.Location = New System.Drawing.Point(280, 59)
        Me.DBImport.MaxDropDownItems = 24
        Me.DBImport.Name = "DBImport"
        Me.DBImport.Size = New System.Drawing.Size(139, 21)
        Me.DBImport.Sorted = True
        Me.DBImport.TabIndex = 5
        '
        'DBChart
        '
        Me.DBChart.DropDownWidth = 150
        Me.DBChart.FormattingEnabled = True
        Me.DBChart.ItemHeight = 13
        Me.DBChart.Location = New System.Drawing.Point(280, 139)
        Me.DBChart.MaxDropDownItems = 24
        Me.DBChart.Name = "DBChart"
        Me.DBChart.Size = New System.Drawing.Size(139, 21)
        Me.DBChart.Sorted = True
        Me.DBChart.TabIndex = 11
        '
        'lblDBChart
        '
        Me.lblDBChart.Location = New System.Drawing.Point(12, 141)
        Me.lblDBChart.Name = "lblDBChart"
        Me.lblDBChart.Size = New System.Drawing.Size(160, 19)
        Me.lblDBChart.TabIndex = 69
        Me.lblDBChart.Text = "5. Chart Database:"
        '
        'DBImportType
        '
        Me.DBImportType.FormattingEnabled = True
        Me.DBImportType.ItemHeight = 13
        Me.DBImportType.Items.AddRange(New Object() {"Microsoft Access", "SQL Server", "Oracle", "Web Service", "Web Service - GEUS"})
        Me.DBImportType.Location = New System.Drawing.Point(182, 59)
        Me.DBImportType.Name = "DBImportType"
        Me.DBImportType.Size = New System.Drawing.Size(91, 21)
        Me.DBImportType.TabIndex = 4
        '
        'DBChartType
        '
        Me.DBChartType.FormattingEnabled = True
        Me.DBChartType.ItemHeight = 13
        Me.DBChartType.Items.AddRange(New Object() {"Microsoft Access", "SQL Server", "Oracle", "Web Service", "Web Service - GEUS"})
        Me.DBChartType.Location = New System.Drawing.Point(182, 139)
        Me.DBChartType.Name = "DBChartType"
        Me.DBChartType.Size = New System.Drawing.Size(91, 21)
        Me.DBChartType.TabIndex = 10
        '
        'bFindDBImport
        '
        Me.bFindDBImport.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bFindDBImport.Location = New System.Drawing.Point(735, 59)
        Me.bFindDBImport.Name = "bFindDBImport"
        Me.bFindDBImport.Size = New System.Drawing.Size(22, 20)
        Me.bFindDBImport.TabIndex = 6
        Me.bFindDBImport.Text = ".."
        '
        'lblDBImport
        '
        Me.lblDBImport.Location = New System.Drawing.Point(12, 64)
        Me.lblDBImport.Name = "lblDBImport"
        Me.lblDBImport.Size = New System.Drawing.Size(160, 19)
        Me.lblDBImport.TabIndex = 68
        Me.lblDBImport.Text = "2. Import Database:"
        '
        'bFindDBChart
        '
        Me.bFindDBChart.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bFindDBChart.Location = New System.Drawing.Point(735, 139)
        Me.bFindDBChart.Name = "bFindDBChart"
        Me.bFindDBChart.Size = New System.Drawing.Size(22, 20)
        Me.bFindDBChart.TabIndex = 12
        Me.bFindDBChart.Text = ".."
        '
        'DBMap
        '
        Me.DBMap.DropDownWidth = 150
        Me.DBMap.FormattingEnabled = True
        Me.DBMap.ItemHeight = 13
        Me.DBMap.Location = New System.Drawing.Point(280, 222)
        Me.DBMap.MaxDropDownItems = 24
        Me.DBMap.Name = "DBMap"
        Me.DBMap.Size = New System.Drawing.Size(139, 21)
        Me.DBMap.Sorted = True
        Me.DBMap.TabIndex = 17
        '
        'lblDBMap
        '
        Me.lblDBMap.Location = New System.Drawing.Point(12, 222)
        Me.lblDBMap.Name = "lblDBMap"
        Me.lblDBMap.Size = New System.Drawing.Size(160, 19)
        Me.lblDBMap.TabIndex = 79
        Me.lblDBMap.Text = "8. Map Database:"
        '
        'DBMapType
        '
        Me.DBMapType.FormattingEnabled = True
        Me.DBMapType.ItemHeight = 13
        Me.DBMapType.Items.AddRange(New Object() {"Microsoft Access", "SQL Server", "Oracle", "Web Service", "Web Service - GEUS"})
        Me.DBMapType.Location = New System.Drawing.Point(182, 222)
        Me.DBMapType.Name = "DBMapType"
        Me.DBMapType.Size = New System.Drawing.Size(91, 21)
        Me.DBMapType.TabIndex = 16
        '
        'bFindDBMap
        '
        Me.bFindDBMap.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bFindDBMap.Location = New System.Drawing.Point(735, 222)
        Me.bFindDBMap.Name = "bFindDBMap"
        Me.bFindDBMap.Size = New System.Drawing.Size(22, 20)
        Me.bFindDBMap.TabIndex = 18
        Me.bFindDBMap.Text = ".."
        '
        'DBGIS
        '
        Me.DBGIS.DropDownWidth = 150
        Me.DBGIS.FormattingEnabled = True
        Me.DBGIS.ItemHeight = 13
        Me.DBGIS.Location = New System.Drawing.Point(280, 194)
        Me.DBGIS.MaxDropDownItems = 24
        Me.DBGIS.Name = "DBGIS"
        Me.DBGIS.Size = New System.Drawing.Size(139, 21)
        Me.DBGIS.Sorted = True
        Me.DBGIS.TabIndex = 14
        '
        'lblDBGIS
        '
        Me.lblDBGIS.Location = New System.Drawing.Point(12, 194)
        Me.lblDBGIS.Name = "lblDBGIS"
        Me.lblDBGIS.Size = New System.Drawing.Size(160, 19)
        Me.lblDBGIS.TabIndex = 75
        Me.lblDBGIS.Text = "7. GIS Database:"
        '
        'DBGISType
        '
        Me.DBGISType.FormattingEnabled = True
        Me.DBGISType.ItemHeight = 13
        Me.DBGISType.Items.AddRange(New Object() {"Microsoft Access", "SQL Server", "Oracle", "Web Service", "Web Service - GEUS"})
        Me.DBGISType.Location = New System.Drawing.Point(182, 194)
        Me.DBGISType.Name = "DBGISType"
        Me.DBGISType.Size = New System.Drawing.Size(91, 21)
        Me.DBGISType.TabIndex = 13
        '
        'bFindDBGIS
        '
        Me.bFindDBGIS.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bFindDBGIS.Location = New System.Drawing.Point(735, 194)
        Me.bFindDBGIS.Name = "bFindDBGIS"
        Me.bFindDBGIS.Size = New System.Drawing.Size(22, 20)
        Me.bFindDBGIS.TabIndex = 15
        Me.bFindDBGIS.Text = ".."
        '
        'DBSystemConnect
        '
        Me.DBSystemConnect.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DBSystemConnect.Location = New System.Drawing.Point(425, 33)
        Me.DBSystemConnect.Name = "DBSystemConnect"
        Me.DBSystemConnect.Size = New System.Drawing.Size(304, 20)
        Me.DBSystemConnect.TabIndex = 80
        '
        'DBImportConnect
        '
        Me.DBImportConnect.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DBImportConnect.Location = New System.Drawing.Point(425, 59)
        Me.DBImportConnect.Name = "DBImportConnect"
        Me.DBImportConnect.Size = New System.Drawing.Size(304, 20)
        Me.DBImportConnect.TabIndex = 81
        '
        'DBDrawConnect
        '
        Me.DBDrawConnect.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DBDrawConnect.Location = New System.Drawing.Point(425, 111)
        Me.DBDrawConnect.Name = "DBDrawConnect"
        Me.DBDrawConnect.Size = New System.Drawing.Size(304, 20)
        Me.DBDrawConnect.TabIndex = 82
        '
        'DBMapConnect
        '
        Me.DBMapConnect.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DBMapConnect.Location = New System.Drawing.Point(425, 222)
        Me.DBMapConnect.Name = "DBMapConnect"
        Me.DBMapConnect.Size = New System.Drawing.Size(304, 20)
        Me.DBMapConnect.TabIndex = 85
        '
        'DBGISConnect
        '
        Me.DBGISConnect.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DBGISConnect.Location = New System.Drawing.Point(425, 194)
        Me.DBGISConnect.Name = "DBGISConnect"
        Me.DBGISConnect.Size = New System.Drawing.Size(304, 20)
        Me.DBGISConnect.TabIndex = 84
        '
        'DBChartConnect
        '
        Me.DBChartConnect.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DBChartConnect.Location = New System.Drawing.Point(425, 139)
        Me.DBChartConnect.Name = "DBChartConnect"
        Me.DBChartConnect.Size = New System.Drawing.Size(304, 20)
        Me.DBChartConnect.TabIndex = 83
        '
        'lblDBConnect
        '
        Me.lblDBConnect.Location = New System.Drawing.Point(422, 9)
        Me.lblDBConnect.Name = "lblDBConnect"
        Me.lblDBConnect.Size = New System.Drawing.Size(139, 16)
        Me.lblDBConnect.TabIndex = 86
        Me.lblDBConnect.Text = "Database Connect:"
        '
        'bSave
        '
        Me.bSave.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bSave.Location = New System.Drawing.Point(613, 333)
        Me.bSave.Name = "bSave"
        Me.bSave.Size = New System.Drawing.Size(69, 24)
        Me.bSave.TabIndex = 493
        Me.bSave.Text = "Add"
        '
        'bExit
        '
        Me.bExit.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bExit.Location = New System.Drawing.Point(688, 333)
        Me.bExit.Name = "bExit"
        Me.bExit.Size = New System.Drawing.Size(69, 24)
        Me.bExit.TabIndex = 492
        Me.bExit.Text = "Exit"
        '
        'bDefault
        '
        Me.bDefault.Location = New System.Drawing.Point(182, 333)
        Me.bDefault.Name = "bDefault"
        Me.bDefault.Size = New System.Drawing.Size(91, 24)
        Me.bDefault.TabIndex = 494
        Me.bDefault.Text = "Restore"
        '
        'bBackup
        '
        Me.bBackup.Location = New System.Drawing.Point(279, 333)
        Me.bBackup.Name = "bBackup"
        Me.bBackup.Size = New System.Drawing.Size(91, 24)
        Me.bBackup.TabIndex = 495
        Me.bBackup.Text = "Backup"
        Me.bBackup.Visible = False
        '
        'AppPath
        '
        Me.AppPath.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.AppPath.Location = New System.Drawing.Point(182, 249)
        Me.AppPath.Name = "AppPath"
        Me.AppPath.Size = New System.Drawing.Size(547, 20)
        Me.AppPath.TabIndex = 500
        '
        'lblAppPath
        '
        Me.lblAppPath.Location = New System.Drawing.Point(12, 249)
        Me.lblAppPath.Name = "lblAppPath"
        Me.lblAppPath.Size = New System.Drawing.Size(160, 19)
        Me.lblAppPath.TabIndex = 499
        Me.lblAppPath.Text = "9. Application Path:"
        '
        'bFindAppPath
        '
        Me.bFindAppPath.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bFindAppPath.Location = New System.Drawing.Point(735, 249)
        Me.bFindAppPath.Name = "bFindAppPath"
        Me.bFindAppPath.Size = New System.Drawing.Size(22, 20)
        Me.bFindAppPath.TabIndex = 498
        Me.bFindAppPath.Text = ".."
        '
        'DbPath
        '
        Me.DbPath.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DbPath.Location = New System.Drawing.Point(182, 275)
        Me.DbPath.Name = "DbPath"
        Me.DbPath.Size = New System.Drawing.Size(547, 20)
        Me.DbPath.TabIndex = 503
        '
        'lblDbPath
        '
        Me.lblDbPath.Location = New System.Drawing.Point(12, 275)
        Me.lblDbPath.Name = "lblDbPath"
        Me.lblDbPath.Size = New System.Drawing.Size(160, 19)
        Me.lblDbPath.TabIndex = 502
        Me.lblDbPath.Text = "10. Database Path:"
        '
        'bFindDbPath
        '
        Me.bFindDbPath.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bFindDbPath.Location = New System.Drawing.Point(735, 275)
        Me.bFindDbPath.Name = "bFindDbPath"
        Me.bFindDbPath.Size = New System.Drawing.Size(22, 20)
        Me.bFindDbPath.TabIndex = 501
        Me.bFindDbPath.Text = ".."
        '
        'WorkPath
        '
        Me.WorkPath.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.WorkPath.Location = New System.Drawing.Point(182, 301)
        Me.WorkPath.Name = "WorkPath"
        Me.WorkPath.Size = New System.Drawing.Size(547, 20)
        Me.WorkPath.TabIndex = 506
        '
        'lblWorkPath
        '
        Me.lblWorkPath.Location = New System.Drawing.Point(12, 303)
        Me.lblWorkPath.Name = "lblWorkPath"
        Me.lblWorkPath.Size = New System.Drawing.Size(160, 19)
        Me.lblWorkPath.TabIndex = 505
        Me.lblWorkPath.Text = "11. Work Path:"
        '
        'bFindWorkPath
        '
        Me.bFindWorkPath.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bFindWorkPath.Location = New System.Drawing.Point(735, 301)
        Me.bFindWorkPath.Name = "bFindWorkPath"
        Me.bFindWorkPath.Size = New System.Drawing.Size(22, 20)
        Me.bFindWorkPath.TabIndex = 504
        Me.bFindWorkPath.Text = ".."
        '
        'DBMBuilderConnect
        '
        Me.DBMBuilderConnect.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DBMBuilderConnect.Location = New System.Drawing.Point(425, 165)
        Me.DBMBuilderConnect.Name = "DBMBuilderConnect"
        Me.DBMBuilderConnect.Size = New System.Drawing.Size(304, 20)
        Me.DBMBuilderConnect.TabIndex = 511
        '
        'DBMBuilder
        '
        Me.DBMBuilder.DropDownWidth = 150
        Me.DBMBuilder.FormattingEnabled = True
        Me.DBMBuilder.ItemHeight = 13
        Me.DBMBuilder.Location = New System.Drawing.Point(280, 165)
        Me.DBMBuilder.MaxDropDownItems = 24
        Me.DBMBuilder.Name = "DBMBuilder"
        Me.DBMBuilder.Size = New System.Drawing.Size(139, 21)
        Me.DBMBuilder.Sorted = True
        Me.DBMBuilder.TabIndex = 508
        '
        'lblMBuilder
        '
        Me.lblMBuilder.Location = New System.Drawing.Point(12, 167)
        Me.lblMBuilder.Name = "lblMBuilder"
        Me.lblMBuilder.Size = New System.Drawing.Size(160, 19)
        Me.lblMBuilder.TabIndex = 510
        Me.lblMBuilder.Text = "6. MBuilder Database:"
        '
        'DBMBuilderType
        '
        Me.DBMBuilderType.FormattingEnabled = True
        Me.DBMBuilderType.ItemHeight = 13
        Me.DBMBuilderType.Items.AddRange(New Object() {"Microsoft Access", "SQL Server", "Oracle", "Web Service", "Web Service - GEUS"})
        Me.DBMBuilderType.Location = New System.Drawing.Point(182, 165)
        Me.DBMBuilderType.Name = "DBMBuilderType"
        Me.DBMBuilderType.Size = New System.Drawing.Size(91, 21)
        Me.DBMBuilderType.TabIndex = 507
        '
        'bFindDBMBuilder
        '
        Me.bFindDBMBuilder.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bFindDBMBuilder.Location = New System.Drawing.Point(735, 165)
        Me.bFindDBMBuilder.Name = "bFindDBMBuilder"
        Me.bFindDBMBuilder.Size = New System.Drawing.Size(22, 20)
        Me.bFindDBMBuilder.TabIndex = 509
        Me.bFindDBMBuilder.Text = ".."
        '
        'DBQuickImportConnect
        '
        Me.DBQuickImportConnect.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DBQuickImportConnect.Location = New System.Drawing.Point(425, 85)
        Me.DBQuickImportConnect.Name = "DBQuickImportConnect"
        Me.DBQuickImportConnect.Size = New System.Drawing.Size(304, 20)
        Me.DBQuickImportConnect.TabIndex = 516
        '
        'DBQuickImport
        '
        Me.DBQuickImport.DropDownWidth = 150
        Me.DBQuickImport.FormattingEnabled = True
        Me.DBQuickImport.ItemHeight = 13
        Me.DBQuickImport.Location = New System.Drawing.Point(280, 85)
        Me.DBQuickImport.MaxDropDownItems = 24
        Me.DBQuickImport.Name = "DBQuickImport"
        Me.DBQuickImport.Size = New System.Drawing.Size(139, 21)
        Me.DBQuickImport.Sorted = True
        Me.DBQuickImport.TabIndex = 513
        '
        'DBQuickImportType
        '
        Me.DBQuickImportType.FormattingEnabled = True
        Me.DBQuickImportType.ItemHeight = 13
        Me.DBQuickImportType.Items.AddRange(New Object() {"Microsoft Access", "SQL Server", "Oracle", "Web Service", "Web Service - GEUS"})
        Me.DBQuickImportType.Location = New System.Drawing.Point(182, 85)
        Me.DBQuickImportType.Name = "DBQuickImportType"
        Me.DBQuickImportType.Size = New System.Drawing.Size(91, 21)
        Me.DBQuickImportType.TabIndex = 512
        '
        'bFindDBQuickImport
        '
        Me.bFindDBQuickImport.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bFindDBQuickImport.Location = New System.Drawing.Point(735, 85)
        Me.bFindDBQuickImport.Name = "bFindDBQuickImport"
        Me.bFindDBQuickImport.Size = New System.Drawing.Size(22, 20)
        Me.bFindDBQuickImport.TabIndex = 514
        Me.bFindDBQuickImport.Text = ".."
        '
        'lblDBQuickImport
        '
        Me.lblDBQuickImport.Location = New System.Drawing.Point(12, 90)
        Me.lblDBQuickImport.Name = "lblDBQuickImport"
        Me.lblDBQuickImport.Size = New System.Drawing.Size(160, 19)
        Me.lblDBQuickImport.TabIndex = 515
        Me.lblDBQuickImport.Text = "3. Quick Import Database:"
        '
        'FormSettings
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(769, 370)
        Me.Controls.Add(Me.DBQuickImportConnect)
        Me.Controls.Add(Me.DBQuickImport)
        Me.Controls.Add(Me.DBQuickImportType)
        Me.Controls.Add(Me.bFindDBQuickImport)
        Me.Controls.Add(Me.lblDBQuickImport)
        Me.Controls.Add(Me.DBMBuilderConnect)
        Me.Controls.Add(Me.DBMBuilder)
        Me.Controls.Add(Me.lblMBuilder)
        Me.Controls.Add(Me.DBMBuilderType)
        Me.Controls.Add(Me.bFindDBMBuilder)
        Me.Controls.Add(Me.WorkPath)
        Me.Controls.Add(Me.lblWorkPath)
        Me.Controls.Add(Me.bFindWorkPath)
        Me.Controls.Add(Me.DbPath)
        Me.Controls.Add(Me.lblDbPath)
        Me.Controls.Add(Me.bFindDbPath)
        Me.Controls.Add(Me.AppPath)
        Me.Controls.Add(Me.lblAppPath)
        Me.Controls.Add(Me.bFindAppPath)
        Me.Controls.Add(Me.bBackup)
        Me.Controls.Add(Me.bDefault)
        Me.Controls.Add(Me.bSave)
        Me.Controls.Add(Me.bExit)
        Me.Controls.Add(Me.lblDBConnect)
        Me.Controls.Add(Me.DBMapConnect)
        Me.Controls.Add(Me.DBGISConnect)
        Me.Controls.Add(Me.DBChartConnect)
        Me.Controls.Add(Me.DBDrawConnect)
        Me.Controls.Add(Me.DBImportConnect)
        Me.Controls.Add(Me.DBSystemConnect)
        Me.Controls.Add(Me.DBMap)
        Me.Controls.Add(Me.lblDBMap)
        Me.Controls.Add(Me.DBMapType)
        Me.Controls.Add(Me.bFindDBMap)
        Me.Controls.Add(Me.DBGIS)
        Me.Controls.Add(Me.lblDBGIS)
        Me.Controls.Add(Me.DBGISType)
        Me.Controls.Add(Me.bFindDBGIS)
        Me.Controls.Add(Me.DBImport)
        Me.Controls.Add(Me.DBChart)
        Me.Controls.Add(Me.lblDBChart)
        Me.Controls.Add(Me.DBImportType)
        Me.Controls.Add(Me.DBChartType)
        Me.Controls.Add(Me.bFindDBImport)
        Me.Controls.Add(Me.lblDBImport)
        Me.Controls.Add(Me.bFindDBChart)
        Me.Controls.Add(Me.lblDBName)
        Me.Controls.Add(Me.DBSystem)
        Me.Controls.Add(Me.DBDraw)
        Me.Controls.Add(Me.lblDBDraw)
        Me.Controls.Add(Me.DBSystemType)
        Me.Controls.Add(Me.DBDrawType)
        Me.Controls.Add(Me.bFindDBSystem)
        Me.Controls.Add(Me.lblDBSystem)
        Me.Controls.Add(Me.bFindDBDraw)
        Me.Controls.Add(Me.lblDBType)
        Me.Name = "FormSettings"
        Me.RootElement.ApplyShapeToControl = True
        Me.Text = "Settings"
        CType(Me.bSave, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bExit, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bDefault, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bBackup, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblDBName As System.Windows.Forms.Label
    Friend WithEvents DBSystem As System.Windows.Forms.ComboBox
    Friend WithEvents DBDraw As System.Windows.Forms.ComboBox
    Friend WithEvents lblDBDraw As System.Windows.Forms.Label
    Friend WithEvents DBSystemType As System.Windows.Forms.ComboBox
    Friend WithEvents DBDrawType As System.Windows.Forms.ComboBox
    Friend WithEvents bFindDBSystem As System.Windows.Forms.Button
    Friend WithEvents lblDBSystem As System.Windows.Forms.Label
    Friend WithEvents bFindDBDraw As System.Windows.Forms.Button
    Friend WithEvents lblDBType As System.Windows.Forms.Label
    Friend WithEvents DBImport As System.Windows.Forms.ComboBox
    Friend WithEvents DBChart As System.Windows.Forms.ComboBox
    Friend WithEvents lblDBChart As System.Windows.Forms.Label
    Friend WithEvents DBImportType As System.Windows.Forms.ComboBox
    Friend WithEvents DBChartType As System.Windows.Forms.ComboBox
    Friend WithEvents bFindDBImport As System.Windows.Forms.Button
    Friend WithEvents lblDBImport As System.Windows.Forms.Label
    Friend WithEvents bFindDBChart As System.Windows.Forms.Button
    Friend WithEvents DBMap As System.Windows.Forms.ComboBox
    Friend WithEvents lblDBMap As System.Windows.Forms.Label
    Friend WithEvents DBMapType As System.Windows.Forms.ComboBox
    Friend WithEvents bFindDBMap As System.Windows.Forms.Button
    Friend WithEvents DBGIS As System.Windows.Forms.ComboBox
    Friend WithEvents lblDBGIS As System.Windows.Forms.Label
    Friend WithEvents DBGISType As System.Windows.Forms.ComboBox
    Friend WithEvents bFindDBGIS As System.Windows.Forms.Button
    Friend WithEvents DBSystemConnect As System.Windows.Forms.TextBox
    Friend WithEvents DBImportConnect As System.Windows.Forms.TextBox
    Friend WithEvents DBDrawConnect As System.Windows.Forms.TextBox
    Friend WithEvents DBMapConnect As System.Windows.Forms.TextBox
    Friend WithEvents DBGISConnect As System.Windows.Forms.TextBox
    Friend WithEvents DBChartConnect As System.Windows.Forms.TextBox
    Friend WithEvents lblDBConnect As System.Windows.Forms.Label
    Friend WithEvents bSave As Telerik.WinControls.UI.RadButton
    Friend WithEvents bExit As Telerik.WinControls.UI.RadButton
    Friend WithEvents bDefault As Telerik.WinControls.UI.RadButton
    Friend WithEvents bBackup As Telerik.WinControls.UI.RadButton
    Friend WithEvents AppPath As System.Windows.Forms.TextBox
    Friend WithEvents lblAppPath As System.Windows.Forms.Label
    Friend WithEvents bFindAppPath As System.Windows.Forms.Button
    Friend WithEvents DbPath As System.Windows.Forms.TextBox
    Friend WithEvents lblDbPath As System.Windows.Forms.Label
    Friend WithEvents bFindDbPath As System.Windows.Forms.Button
    Friend WithEvents WorkPath As System.Windows.Forms.TextBox
    Friend WithEvents lblWorkPath As System.Windows.Forms.Label
    Friend WithEvents bFindWorkPath As System.Windows.Forms.Button
    Friend WithEvents DBMBuilderConnect As System.Windows.Forms.TextBox
    Friend WithEvents DBMBuilder As System.Windows.Forms.ComboBox
    Friend WithEvents lblMBuilder As System.Windows.Forms.Label
    Friend WithEvents DBMBuilderType As System.Windows.Forms.ComboBox
    Friend WithEvents bFindDBMBuilder As System.Windows.Forms.Button
    Friend WithEvents DBQuickImportConnect As System.Windows.Forms.TextBox
    Friend WithEvents DBQuickImport As System.Windows.Forms.ComboBox
    Friend WithEvents DBQuickImportType As System.Windows.Forms.ComboBox
    Friend WithEvents bFindDBQuickImport As System.Windows.Forms.Button
    Friend WithEvents lblDBQuickImport As System.Windows.Forms.Label
End Class
