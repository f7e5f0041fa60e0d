' Declares the main ribbon form's shared state: empty DataTables, a public list of Draw objects
' and two flags, all created with each form instance. The constructor builds designer controls;
' Dispose frees the designer container before the base form.
Imports System.Windows.Forms
Imports Telerik.WinControls
Imports Telerik.WinControls.Data
Imports Telerik.WinControls.Enumerations
Imports Telerik.WinControls.RichTextEditor.UI
Imports Telerik.WinControls.UI
Imports Telerik.WinControls.UI.Docking
Imports Telerik.WinControls.UI.Localization
Imports CalraVan.DrawUtilities2
Imports Telerik.Windows.Documents.Spreadsheet.Model

Partial Public Class FormMain
    Inherits RadRibbonForm

    Public Abort As Boolean = False
    ''' <summary>
    ''' Each table starts with no columns or rows, so whatever fills it must add a schema first.
    ''' </summary>
    Dim DrawingTab As DataTable = New DataTable
    Dim DList As DataTable = New DataTable
    Public HScales As DataTable = New DataTable
    Public VScales As DataTable = New DataTable
    Public HorzMaGrid As DataTable = New DataTable
    Public HorzMiGrid As DataTable = New DataTable
    Public VertMaGrid As DataTable = New DataTable
    Public VertMiGrid As DataTable = New DataTable
    Dim ADists As DataTable = New DataTable
    Dim CGridRows As DataTable = New DataTable
    Dim CGridColumns As DataTable = New DataTable

    Public DrawList As New List(Of Draw)
    ''' <summary>
    ''' Starts True, so it reads as set from construction until other code clears it.
    ''' </summary>
    Dim Loading As Boolean = True

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes the base form dispose even if releasing the components throws.
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    Private WithEvents DBWindow As Telerik.WinControls.UI.Docking.ToolWindow
End Class
