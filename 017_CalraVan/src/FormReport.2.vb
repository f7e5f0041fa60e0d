' Shows one report definition in a docked Telerik form, and this part builds the form around it.
' Each constructor stores the system and database objects, sets the dock window captions, loads
' the report by its id and wraps the report's parameters in a FormParameters panel inside
' ParameterWindow. It then sets the title and fills the tree through LoadTree. Each constructor
' also registers the form in GlobalSettings.cFormReport and writes progress text to the main
' form's Msg label while it loads. RefreshReport repeats the title and tree steps so the form
' shows changes to Report.
Option Compare Text

Imports MetaDataUtilities2
Imports ReportUtilities2
Imports Telerik.WinControls.UI
Imports Telerik.WinControls

Partial Public Class FormReport
    Inherits Telerik.WinControls.UI.RadForm

    Private WithEvents ReportTreeWindow As Telerik.WinControls.UI.Docking.ToolWindow
    Private WithEvents ReportWindow As Telerik.WinControls.UI.Docking.ToolWindow
    Private WithEvents ReportTreeView As Telerik.WinControls.UI.RadTreeView
    Private WithEvents DetailWindow As Telerik.WinControls.UI.Docking.ToolWindow
    Private WithEvents EditorWindow As Telerik.WinControls.UI.Docking.ToolWindow
    Public WithEvents RadTextBox As Telerik.WinControls.UI.RadTextBox
    Private WithEvents DataWindow As Telerik.WinControls.UI.Docking.ToolWindow
    Private WithEvents ParameterWindow As Telerik.WinControls.UI.Docking.ToolWindow
    Private WithEvents ColumnsWindow As Telerik.WinControls.UI.Docking.ToolWindow
    Private WithEvents PageSizesWindow As Telerik.WinControls.UI.Docking.ToolWindow
    Private WithEvents StylesWindow As Telerik.WinControls.UI.Docking.ToolWindow

    ' Report Document
    Private DisplayType As ReportDisplayType = ReportDisplayType.Simple
    Private CurrentDRow As System.Data.DataRow
    Private SelectedNode As Telerik.WinControls.UI.RadTreeNode
    ''' <summary>
    ''' Only the second constructor assigns this flag; a form built from a report id alone keeps
    ''' True.
    ''' </summary>
    Private DisplayReport As Boolean = True
    ''' <summary>
    ''' Upper bound 20 gives 21 flags, indices 0 to 20, all starting False.
    ''' </summary>
    Private GridGroupsExpanded(20) As Boolean


    Public Sub New(ByVal Sys As SystemUtilities2.sysDefinition, ByVal DB As MetaDataUtilities2.DB, ByVal ReportId As Guid, Optional ReportFileName As String = "")

        ' This call is required by the designer.
        Try
            InitializeComponent()

            ' Add any initialization after the InitializeComponent() call.
            Me.Sys = Sys
            Me.DB = DB
            ConnectData = DB.Connect
            DisplayType = ReportDisplayType.Simple
            ' Language reads Sys.Setup, so it must run after Me.Sys is assigned above.
            Language()

            ' Each new report form overwrites this global slot, so it points to the form built
            ' most recently.
            GlobalSettings.cFormReport = Me
            Filename.Text = ReportFileName

            GlobalSettings.cFormMain.Msg.Text = "Loading Report Definitions ..."
            ' Pumps pending messages so the status text repaints before the report load blocks the
            ' UI thread.
            System.Windows.Forms.Application.DoEvents()
            Report = New ReportUtilities2.Report(Me.Sys, GlobalSettings.cFormMain, DB, GlobalSettings.DBSettings.DBList, ReportId)

            ' Report must exist first, because FormParameters is handed Report.Parameters.
            FormParameters = New FormParameters(ConnectData, ParameterWindow, Report.Parameters, 120, 15, 233, 40, False)

            Text = "Report: " & Report.ReportName
            ' Populate the TreeView with the report definition (including parameters)
            LoadTree()
            GlobalSettings.cFormMain.Msg.Text = ""
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Unlike the first constructor, this one fills the report's parameters from a data row and
    ''' takes no file name.
    ''' </summary>
    Public Sub New(ByVal Sys As SystemUtilities2.sysDefinition, ByVal DB As MetaDataUtilities2.DB, ByVal ReportId As Guid, ByVal DRow As DataRow, Optional ByVal DisplayReport As Boolean = True)
        ' This call is required by the designer.
        Try
            InitializeComponent()

            ' Add any initialization after the InitializeComponent() call.
            Me.Sys = Sys
            Me.DB = DB
            ConnectData = DB.Connect
            Me.DRow = DRow
            Me.DisplayReport = DisplayReport
            Language()
            GlobalSettings.cFormReport = Me

            GlobalSettings.cFormMain.Msg.Text = "Loading Report Definitions ..."
            System.Windows.Forms.Application.DoEvents()
            Report = New ReportUtilities2.Report(Me.Sys, GlobalSettings.cFormMain, DB, GlobalSettings.DBSettings.DBList, ReportId)
            ' Parameter values from the row are loaded before FormParameters is built, so the
            ' panel is created over the filled parameters.
            Report.LoadParameters(Me.DRow)

            FormParameters = New FormParameters(ConnectData, ParameterWindow, Report.Parameters, 120, 15, 233, 40, False)
            Text = "Report: " & Report.ReportName
            LoadTree()
        Catch ex As Exception
        End Try

    End Sub

    Private Sub Language()
        ' Option Compare Text makes this comparison case-insensitive, so a Setup of "dk" also
        ' selects the Danish captions.
        If Sys.Setup = "DK" Then
            ReportTreeWindow.Text = "Rapporttræ"
            ReportWindow.Text = "Rapport"
            DataWindow.Text = "Data"
            ColumnsWindow.Text = "Kolonner"
            ParameterWindow.Text = "Parametre"
            StylesWindow.Text = "Styles"
            PageSizesWindow.Text = "Papir Størrelser"
            DetailWindow.Text = "Detaljer"
            EditorWindow.Text = "Editor"
        Else
            ReportTreeWindow.Text = "Report Tree"
            ReportWindow.Text = "Report"
            DataWindow.Text = "Data"
            ColumnsWindow.Text = "Columns"
            ParameterWindow.Text = "Parameters"
            StylesWindow.Text = "Styles"
            PageSizesWindow.Text = "Page Sizes"
            DetailWindow.Text = "Detaljer"
            EditorWindow.Text = "Editor"
        End If
    End Sub

    ''' <summary>
    ''' Reuses the constructors' last steps without reloading the definition, so it shows whatever
    ''' Report currently holds. Failures appear in a message box.
    ''' </summary>
    Public Sub RefreshReport()
        Try
            Text = "Report: " & Report.ReportName

            ' Populate the TreeView with the report definition (including parameters)
            LoadTree()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

End Class
