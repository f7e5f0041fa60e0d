' Declares the member fields of a Telerik RadForm partial class: WithEvents menu items and
' binding-navigator command-bar elements, a table layout holding PDF, image and web viewers, and
' public state describing the data the form shows. That state covers metadata objects, connection
' and filter strings, SQL statement texts, key column names with their WHERE text and values, the
' data set, table and binding source, the current and parent rows, and links to a drawing, report,
' map layer and the owning main form and page. Because most fields are public, other classes can
' read or set them directly.
Imports MetaDataUtilities2
Imports DBUtilities
Imports DrawUtilities2
Imports MapUtilities2
Imports ReportUtilities2
Imports Telerik.WinControls.UI
Imports Telerik.WinControls.UI.Docking
Imports Telerik.WinControls
Imports System.Data.SqlClient
Imports Telerik.WinControls.Data
Imports System.Windows.Forms
Imports PivotUtilities

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class FormData
	Inherits Telerik.WinControls.UI.RadForm

	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer

	''' <summary>
	''' Menu items are declared WithEvents so handlers can attach to them through Handles clauses,
	''' and Friend scope lets other code in the same assembly reach them.
	''' </summary>
	Friend WithEvents PasteAppendToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents PasteAppendMatchColumnsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents DuplicateFormSelectedToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents ToolStripSeparator18 As System.Windows.Forms.ToolStripSeparator
	Friend WithEvents ActivateToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents DeActivateToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
	''' <summary>
	''' The navigator's elements are split over two command-bar strips: the first holds move first,
	''' previous, the position text box, the count label, next and last, with separators between
	''' them; the second holds add-new and delete.
	''' </summary>
	Friend WithEvents RadBindingNavigator1 As Telerik.WinControls.UI.RadBindingNavigator
	Friend WithEvents RadBindingNavigator1RowElement As Telerik.WinControls.UI.CommandBarRowElement
	Friend WithEvents RadBindingNavigator1FirstStrip As Telerik.WinControls.UI.CommandBarStripElement
	Friend WithEvents RadBindingNavigator1MoveFirstItem As Telerik.WinControls.UI.CommandBarButton
	Friend WithEvents CommandBarSeparator1 As Telerik.WinControls.UI.CommandBarSeparator
	Friend WithEvents RadBindingNavigator1MovePreviousItem As Telerik.WinControls.UI.CommandBarButton
	Friend WithEvents CommandBarSeparator2 As Telerik.WinControls.UI.CommandBarSeparator
	Friend WithEvents RadBindingNavigator1PositionItem As Telerik.WinControls.UI.CommandBarTextBox
	Friend WithEvents RadBindingNavigator1CountItem As Telerik.WinControls.UI.CommandBarLabel
	Friend WithEvents CommandBarSeparator3 As Telerik.WinControls.UI.CommandBarSeparator
	Friend WithEvents RadBindingNavigator1MoveNextItem As Telerik.WinControls.UI.CommandBarButton
	Friend WithEvents CommandBarSeparator4 As Telerik.WinControls.UI.CommandBarSeparator
	Friend WithEvents RadBindingNavigator1MoveLastItem As Telerik.WinControls.UI.CommandBarButton
	Friend WithEvents RadBindingNavigator1SecondStrip As Telerik.WinControls.UI.CommandBarStripElement
	Friend WithEvents RadBindingNavigator1AddNewItem As Telerik.WinControls.UI.CommandBarButton
	Friend WithEvents CommandBarSeparator5 As Telerik.WinControls.UI.CommandBarSeparator
	Friend WithEvents RadBindingNavigator1DeleteItem As Telerik.WinControls.UI.CommandBarButton
	Friend WithEvents PasteCoordinatesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents UnFreezeAllColumnsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents FillDownReplaceSelectedCellsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents AddDocumentsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents CenterMapToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents ToolStripSeparator19 As System.Windows.Forms.ToolStripSeparator
	Friend WithEvents ToggleGroupHeadersToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents ToolStripSeparator20 As System.Windows.Forms.ToolStripSeparator
	Friend WithEvents ClearSelectedCellsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents ChangeCaseToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents LowerCaseToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents UpperCaseToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents TitleCaseToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents ToolStripSeparator21 As System.Windows.Forms.ToolStripSeparator
	Friend WithEvents QuickImporterToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents DSetToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
	''' <summary>
	''' The table layout panel hosts a PDF viewer with its navigator, a picture box and a web
	''' browser control.
	''' </summary>
	Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
	Friend WithEvents PDFViewer As Telerik.WinControls.UI.RadPdfViewer
	Friend WithEvents PDFNavigator As Telerik.WinControls.UI.RadPdfViewerNavigator
	Friend WithEvents PictureBox As System.Windows.Forms.PictureBox
	Friend WithEvents WebBrowser As System.Windows.Forms.WebBrowser

	'Definitions
	Public Sys As SystemUtilities2.sysDefinition
	Public DB As MetaDataUtilities2.DB
	''' <summary>
	''' The meta fields hold metadata objects for the database, page, form, the form's list of
	''' tools, a form relation and a database table.
	''' </summary>
	Public metaDB As metaDB
	Public metaPage As metaPage
	Public metaForm As metaForm
	Public metaFormTools As List(Of metaFormTool)
	Public metaFormRelation As metaFormRelation
	Public metaDBTable As metaDBTable
	Public TNode As Telerik.WinControls.UI.RadTreeNode
	Public ConnectData As String
	Public DataPath As String 'Datapath for this function
	Public Setup As String 'Laununch setups for form -- from metaForm
	Public FormWhere As String 'Filter from dbTable
	Public FormReadOnly As Boolean
	''' <summary>
	''' Three SELECT texts and two UPDATE texts are kept as separate strings, so the master and
	''' detail queries can differ from the main one.
	''' </summary>
	Public SQLSelect As String
	Public SQLSelectMaster As String
	Public SQLSelectDetail As String
	Public SQLUpdate As String
	Public SQLUpdate2 As String
	Public TableName As String
	Public DBTableName As String
	''' <summary>
	''' KeyNames, KeyWhere and KeyValues are independent fields, so code that changes the key
	''' columns must also update the WHERE text and the value array for the three to stay
	''' consistent.
	''' </summary>
	Public KeyNames As List(Of String)
	Public KeyWhere As String
	Public KeyValues() As Object
	Public DSet As DBUtilities.dbSet
	Public DTab As DataTable
	Public Pivot As PivotUtilities.Pivot
	''' <summary>
	''' Declared with Dim at class level, so unlike its neighbours the binding source is private to
	''' the class.
	''' </summary>
	Dim BindingSource As BindingSource
	''' <summary>
	''' DataRow is a reference type, so assigning these fields does not copy the row; edits through
	''' either field change the row inside the DataTable that owns it.
	''' </summary>
	Public DataRow As DataRow
	Public ParentRow As DataRow
	''' <summary>
	''' DrawingId and ReportId are Guid structures, so until assigned they hold Guid.Empty rather
	''' than Nothing.
	''' </summary>
	Public DrawingId As Guid
	Public DRaw As Draw
	Public ReportId As Guid
	Public MapLayer As MapUtilities2.MapLayer
	Private CellTextEditor As RadTextBox
	Public FormMain As FormMain
	Public FormPage As FormPage3
	''' <summary>
	''' The print preview and grid print settings dialogs are private fields, so one instance of
	''' each can be kept and reused across print requests.
	''' </summary>
	Private PrintPreviewDialog As RadPrintPreviewDialog
	Private GridViewPrintSettingsDialog As GridViewPrintSettingsDialog

	''' <summary>
	''' As a Boolean field, isColumnAdded starts as False when the form is constructed.
	''' </summary>
	Private isColumnAdded As Boolean

End Class
