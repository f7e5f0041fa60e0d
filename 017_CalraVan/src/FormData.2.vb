' Defines the constructors and shared per-form state of a data form that is hosted inside another
' container. Every constructor builds the designer controls, copies two of them into FormMain and
' FormPage, and stores the system definition. The database constructor also copies the connection
' and metadata from DB and the form relation, then calls FormLoad(True). The DataTable constructor
' stores the table and calls FormLoad(True) directly.
Imports System.Data.SqlClient

Imports SystemUtilities2
Imports MetaDataUtilities2
Imports DBUtilities
Imports ProjectionUtilities
Imports MBuilderUtilities
Imports Telerik.WinControls.UI
Imports MapUtilities2
Imports GISUtilities2
Imports WinFormsWebView
Imports ChartUtilities2
Imports Newtonsoft.Json
Imports System.Net.Http
Imports IdentityModel.Client
Imports System.Windows
Imports Telerik.WinControls.UI.Docking
Imports ImportUtilities2
Imports Telerik.WinControls.UI.Data
Imports LogUtilities
Imports TelerikExport
Imports DrawUtilities2
Imports ImportTools2

Partial Public Class FormData
    Inherits Telerik.WinControls.UI.RadForm

    Private WithEvents PDFWindow As Telerik.WinControls.UI.Docking.ToolWindow

    Private WithEvents WebWindow As Telerik.WinControls.UI.Docking.ToolWindow

    Dim TableName2 As String = ""
    Dim FilterText As String = ""
    Dim ActiveFilterOn As Boolean = False
    Public DataRows As New List(Of DataRow)
    Public ParentRows As New List(Of DataRow)
    Dim DoAskIntakes As Boolean = True
    Public ShowGroupHeaders As Boolean = False
    ''' <summary>
    ''' In Visual Basic the bound 1000 is the highest index, so this array holds 1001 entries, 0
    ''' through 1000.
    ''' </summary>
    Dim ColumnStyle(1000) As ColumnStyleType
    Dim bLoading As Boolean = True

    Public Sub New(ByVal Sys As SystemUtilities2.sysDefinition)
        ' This call is required by the designer.
        Try
            InitializeComponent()
            FormMain = cFormMain
            FormPage = cFormPage

            ' Clearing TopLevel lets the form be added as a child control. The DataTable
            ' constructor leaves both of these settings unchanged.
            TopLevel = False
            FormBorderStyle = Windows.Forms.FormBorderStyle.None


            Me.Sys = Sys
        Catch ex As Exception

        End Try
    End Sub

    Public Sub New(ByVal Sys As SystemUtilities2.sysDefinition, ByVal DB As DB, ByVal metaFormRelation As metaFormRelation, Optional ByVal FormWhere As String = "")
        ' This call is required by the designer.
        Try
            InitializeComponent()
            FormMain = cFormMain
            FormPage = cFormPage

            TopLevel = False
            FormBorderStyle = Windows.Forms.FormBorderStyle.None


            Me.Sys = Sys
            Me.DB = DB
            ConnectData = DB.Connect
            metaDB = DB.DBFormat.MetaDB
            Me.metaFormRelation = metaFormRelation
            ' metaPage and metaForm are read through the relation assigned just above, and
            ' metaFormTools is then read from metaForm, so this order must be kept.
            metaPage = Me.metaFormRelation.metaPage
            metaForm = Me.metaFormRelation.metaForm
            metaFormTools = metaForm.metaFormTools
            Me.FormWhere = FormWhere

            ' FormLoad runs last so that every field it may read is already set.
            FormLoad(True)

        Catch ex As Exception

        End Try
    End Sub

    Public Sub New(ByVal Sys As SystemUtilities2.sysDefinition, ByVal DTab As DataTable)
        ' This call is required by the designer.
        Try
            InitializeComponent()
            FormMain = cFormMain
            FormPage = cFormPage


            Me.Sys = Sys
            Me.DTab = DTab
            FormLoad(True)

        Catch ex As Exception

        End Try
    End Sub

End Class
