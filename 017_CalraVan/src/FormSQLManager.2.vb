' Two constructors prepare the SQL manager form. One takes raw connection data and a ready
' metadata object. The other takes a database entry and loads its metadata on demand. Both store
' the system definition, connection text, metadata, calling form and display type, then set the
' caption. They fill Parameters with a clone of each caller parameter. Setup exceptions are shown
' in a message box instead of being raised.
Imports System.ComponentModel

Imports Telerik.WinControls.UI

Imports SystemUtilities2
Imports MetaDataUtilities2
Imports DBUtilities
Imports Utilities

Imports CalraVan.GlobalSettings

Partial Public Class FormSQLManager
    Inherits Telerik.WinControls.UI.RadForm

    Private WithEvents ViewListWindow As Telerik.WinControls.UI.Docking.ToolWindow
    Private WithEvents TableListWindow As Telerik.WinControls.UI.Docking.ToolWindow
    Private WithEvents RoleListWindow As Telerik.WinControls.UI.Docking.ToolWindow

    Public Parameters As New List(Of metaParameter)
    Public DisplayType As SQLManagerDisplayType = SQLManagerDisplayType.Simple
    Public GroupByDisplay As Boolean = False

    Private IsParsing As Boolean = False
    Private IsRunning As Boolean = False
    Private IsChecking As Boolean = False
    Private SQLTextChanged As Boolean = False

    Private IsLoading As Boolean = True
    Private IsNodeClicking As Boolean = False

    Public Filename As String = ""
    Public IsChecked As Boolean = False

    Public Sub New()
        InitializeComponent()
    End Sub

    Public Sub New(ByVal Sys As sysDefinition, ByVal ConnectData As String, ByVal SourceMetaDB As MetaDataUtilities2.metaDB, ByVal Form As Object, ByVal Parameters As List(Of metaParameter), ByVal DisplayType As SQLManagerDisplayType)

        ' This call is required by the designer.
        InitializeComponent()

        Try

            Me.Sys = Sys
            Me.ConnectData = ConnectData
            metaDB = SourceMetaDB
            Me.Form = Form
            Me.DisplayType = DisplayType
            ' Sys, ConnectData, Form and DisplayType are already set at this point. Without
            ' metadata, the caption and the Parameters list keep their defaults.
            If IsNothing(SourceMetaDB) Then Exit Sub

            Me.Text = "SQL Manager: " & SourceMetaDB.DBFormat

            If Not IsNothing(Parameters) Then

                For Each p In Parameters
                    Me.Parameters.Add(p.Clone)
                Next

            End If

        Catch ex As Exception

            MsgBox(ex.ToString)

        End Try

    End Sub

    Public Sub New(ByVal Sys As sysDefinition, ByVal DB As MetaDataUtilities2.DB, ByVal Form As Object, ByVal Parameters As List(Of metaParameter), ByVal DisplayType As SQLManagerDisplayType)

        ' This call is required by the designer.
        InitializeComponent()

        Try

            ' These guards run before any field is assigned, so an incomplete database entry
            ' leaves every field at its default.
            If IsNothing(DB) Then Exit Sub
            If IsNothing(DB.DBFormat) Then Exit Sub

            Me.Sys = Sys
            Me.DB = DB
            ConnectData = DB.Connect

            ' The metadata is stored on DB.DBFormat, so later forms opened for the same format
            ' reuse it instead of reloading.
            If IsNothing(DB.DBFormat.MetaDB) Then

                cFormMain.Msg.Text = "Loading metadata ..."
                Me.Cursor = Cursors.AppStarting
                ' DoEvents lets the status text and cursor change repaint before the blocking
                ' metadata load.
                Application.DoEvents()

                DB.DBFormat.MetaDB = New MetaDataUtilities2.metaDB(Sys.ConnectSystem, DB.DBFormat.DBFormat)

                cFormMain.Msg.Text = ""
                Me.Cursor = Cursors.Default

            End If

            metaDB = DB.DBFormat.MetaDB

            If IsNothing(metaDB) Then Exit Sub

            Me.Form = Form
            Me.DisplayType = DisplayType

            ' Unlike the other constructor, the caption also shows the database's short name after
            ' the format.
            Me.Text = "SQL Manager: " & metaDB.DBFormat & ": " & DB.DBShort

            If Not IsNothing(Parameters) Then

                For Each p In Parameters
                    Me.Parameters.Add(p.Clone)
                Next

            End If

        Catch ex As Exception

            MsgBox(ex.ToString)

        End Try

    End Sub

End Class
