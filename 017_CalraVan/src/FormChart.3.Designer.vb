Option Compare Text

Partial Class FormChart
    Inherits Telerik.WinControls.UI.RadForm


    Friend WithEvents SplitInAreasMenuItem As ToolStripMenuItem
    Friend WithEvents StatisticsMenuItem As ToolStripMenuItem
    Friend WithEvents NormalDistributionMenuItem As ToolStripMenuItem
    Friend WithEvents LinearRegressionMenuItem As ToolStripMenuItem
    Friend WithEvents MovingAverageMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator7 As ToolStripSeparator
    Friend WithEvents ZoomOutMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator8 As ToolStripSeparator
    Friend WithEvents NoStatisticsMenuItem As ToolStripMenuItem
    Friend WithEvents PreviousPageMenuItem As ToolStripMenuItem
    Friend WithEvents NextPageMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator9 As ToolStripSeparator
    Friend WithEvents MaxIncrementMenuItem As ToolStripMenuItem
    Friend WithEvents SaveMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator10 As ToolStripSeparator
    Friend WithEvents DisplayMenuItem As ToolStripMenuItem
    Friend WithEvents DisplayDataMenuItem As ToolStripMenuItem
    Friend WithEvents DisplayLegendsMenuItem As ToolStripMenuItem
    Friend WithEvents DisplayLabelsMenuItem As ToolStripMenuItem
    Friend WithEvents DisplayLimitsMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator11 As ToolStripSeparator
    Friend WithEvents DisplayTitleMenuItem As ToolStripMenuItem
    Friend WithEvents DisplayShapesMenuItem As ToolStripMenuItem
    Private WithEvents PdfWindow As Telerik.WinControls.UI.Docking.ToolWindow
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents RadPdfViewer As Telerik.WinControls.UI.RadPdfViewer
    Friend WithEvents RadPdfViewerNavigator As Telerik.WinControls.UI.RadPdfViewerNavigator
    Friend WithEvents ToolStripSeparator12 As ToolStripSeparator
    Friend WithEvents AddToCombiMenuItem As ToolStripMenuItem
    Friend WithEvents lParameters As Label
    Friend WithEvents DBName As System.Windows.Forms.ComboBox
    Friend WithEvents lDBName As Label
    Private WithEvents Timer As System.Windows.Forms.Timer
    Private WithEvents AutoLoader As System.Windows.Forms.Timer

    Private MarkerList As MarkerUtilities.MarkerList = New MarkerUtilities.MarkerList()
    Private CombiChart As Boolean = False
    Private DisplayType As ChartDisplayType = ChartDisplayType.Simple
    Private ParentRows As List(Of DataRow) = New List(Of DataRow)()
    Private GridGroupsExpanded(20) As Boolean
    Private bLoading As Boolean = False
    Private WithEvents Overlay As PictureBox = New PictureBox()
    Private bResize As Boolean = False

    Public Sub New(Sys As SystemUtilities2.sysDefinition, DB As MetaDataUtilities2.DB, ChartId As Guid, Optional DRow As DataRow = Nothing, Optional CombiChart As Boolean = False)
        Try
            InitializeComponent()
            bLoading = True
            Me.TopLevel = False
            Me.FormBorderStyle = FormBorderStyle.None
            Me.Sys = Sys
            Setup = Sys.Setup
            Me.CombiChart = CombiChart
            FormPage = GlobalSettings.cFormPage
            Language()
            If Not IsNothing(DB) Then
                Me.DB = DB
                ConnectData = DB.Connect()
                MetaDB = DB.DBFormat.MetaDB
            End If
            Me.ChartId = ChartId
            Me.DRow = DRow
        Catch ex As Exception
        End Try
    End Sub

    Public Sub New(Sys As SystemUtilities2.sysDefinition, Optional CombiChart As Boolean = False)
        Try
            InitializeComponent()
            bLoading = True
            Me.TopLevel = False
            Me.FormBorderStyle = FormBorderStyle.None
            Me.Sys = Sys
            Setup = Sys.Setup
            Me.CombiChart = CombiChart
            FormPage = GlobalSettings.cFormPage
            Language()
        Catch ex As Exception
            MsgBox(ex.ToString(), MsgBoxStyle.OkOnly)
        End Try
    End Sub

    Public Sub New(Sys As SystemUtilities2.sysDefinition, DB As MetaDataUtilities2.DB, MetaFormRelation As MetaDataUtilities2.metaFormRelation, Optional DRow As DataRow = Nothing, Optional CombiChart As Boolean = False)
        Try
            InitializeComponent()
            bLoading = True
            Me.TopLevel = False
            Me.FormBorderStyle = FormBorderStyle.None
            Me.Sys = Sys
            Setup = Sys.Setup
            Me.CombiChart = CombiChart
            FormPage = GlobalSettings.cFormPage
            Language()
            Me.DB = DB
            ConnectData = DB.Connect()
            MetaDB = DB.DBFormat.MetaDB
            Me.MetaFormRelation = MetaFormRelation
            ChartId = MetaFormRelation.ChartId
            Me.DRow = DRow
        Catch ex As Exception
            MsgBox(ex.ToString(), MsgBoxStyle.OkOnly)
        End Try
    End Sub

    Private Sub Language()
        If Setup = "DK" Then
            ChartTreeWindow.Text = "Graftræ"
            ChartWindow.Text = "Graf"
            DataWindow.Text = "Data"
            ParameterWindow.Text = "Parametre"
            DetailWindow.Text = "Detaljer"
            StandardViewMenuItem.Text = "Standard View"
            DataViewMenuItem.Text = "Data View"
            DesignMenuItem.Text = "Design View"
            AddToCombiMenuItem.Text = "Tilføj Graf til Dashboard"
            SaveMenuItem.Text = "Gem Design"
            RefreshMenuItem.Text = "Opdater Design"
            RefreshAllMenuItem.Text = "Opdater Alt"
            CategoriesMenuItem.Text = "Kategorier"
            AxisSettingsMenuItem.Text = "Akseværdier"
            SplitMenuItem.Text = "Opsplitning"
            NoSplitMenuItem.Text = "Ingen Opsplitning"
            SplitInSeriesMenuItem.Text = "Opsplitning i Serier"
            SplitInAreasMenuItem.Text = "Opsplitning i Arealer"
            StatisticsMenuItem.Text = "Statistik"
            NormalDistributionMenuItem.Text = "Normalfordeling"
            LinearRegressionMenuItem.Text = "Linear Regression"
            MovingAverageMenuItem.Text = "Glidende Gennemsnit"
            NoStatisticsMenuItem.Text = "Ingen Statistik"
            DisplayMenuItem.Text = "Vis"
            DisplayDataMenuItem.Text = "Data?"
            DisplayLegendsMenuItem.Text = "Signaturforklaring?"
            DisplayLabelsMenuItem.Text = "Labels?"
            DisplayLimitsMenuItem.Text = "Grænseværdier?"
            DisplayTitleMenuItem.Text = "Titel?"
            DisplayShapesMenuItem.Text = "Figurer / Tekster?"
            ZoomMenuItem.Text = "Zoom"
            ZoomOutMenuItem.Text = "Zoom Ud"
            FitAllMenuItem.Text = "Fit Alt"
            CopyImageMenuItem.Text = "Kopier"
        Else
            ChartTreeWindow.Text = "Chart Tree"
            ChartWindow.Text = "Chart"
            DataWindow.Text = "Data"
            ParameterWindow.Text = "Parameters"
            DetailWindow.Text = "Details"
            StandardViewMenuItem.Text = "Standard View"
            DataViewMenuItem.Text = "Data View"
            DesignMenuItem.Text = "Design View"
            AddToCombiMenuItem.Text = "Add Chart to Dashboard"
            SaveMenuItem.Text = "Save Design"
            RefreshMenuItem.Text = "Refresh Design"
            RefreshAllMenuItem.Text = "Refresh All"
            CategoriesMenuItem.Text = "Categories"
            AxisSettingsMenuItem.Text = "Axis Settings"
            SplitMenuItem.Text = "Split"
            NoSplitMenuItem.Text = "No Split"
            SplitInSeriesMenuItem.Text = "Split Into Series"
            SplitInAreasMenuItem.Text = "Split Into Areas"
            StatisticsMenuItem.Text = "Statistics"
            NormalDistributionMenuItem.Text = "Normal Distribution"
            LinearRegressionMenuItem.Text = "Regression Line"
            MovingAverageMenuItem.Text = "Moving Average"
            MaxIncrementMenuItem.Text = "Max. Increment"
            DisplayMenuItem.Text = "Display"
            DisplayDataMenuItem.Text = "Data?"
            DisplayLegendsMenuItem.Text = "Legends?"
            DisplayLabelsMenuItem.Text = "Labels?"
            DisplayLimitsMenuItem.Text = "Limits?"
            DisplayTitleMenuItem.Text = "Title?"
            DisplayShapesMenuItem.Text = "Shapes / Texts?"
            ZoomMenuItem.Text = "Zoom"
            ZoomOutMenuItem.Text = "Zoom Out"
            FitAllMenuItem.Text = "Fit All"
            CopyImageMenuItem.Text = "Copy"
        End If
    End Sub
End Class
