' Sets up a search form: the constructor binds a list of databases, selects the current one and
' then runs the selection and export handlers once. Loading is held True while the list is bound
' and selected. The constructor sets Sys, DB and PageId before binding.
Imports ChartUtilities2
Imports DBUtilities
Imports DrawUtilities2
Imports KortforsyningenUtilities
Imports GISUtilities2.Rider.gisRider
Imports GISUtilities2.gisCAD
Imports GISUtilities2.gisWeb
Imports GISUtilities2.gisArc
Imports GISUtilities2.gisPath
Imports GISUtilities2.gisCSV
Imports GISUtilities2.gisSession

Imports ImportUtilities2
Imports Prirerel
Imports LogUtilities
Imports MailUtilities3.MailUtilities
Imports MapUtilities2.MapUtilities
Imports MarkerUtilities
Imports MBuilderUtilities
Imports MetaDataUtilities2
Imports PivotUtilities
Imports PointUtilities
Imports ReportUtilities2.ReportUtilities
Imports Mibenex
Imports SQLUtilities.SQLUtilities
Imports SystemUtilities2
Imports System
Imports System.Data.OleDb
Imports System.Linq
Imports System.Linq.Expressions
Imports System.Windows.Forms
Imports System.ComponentModel
Imports Telerik.WinControls.UI
Imports Telerik.WinControls.Tests
Imports Telerik.WinControls

Partial Public Class FormJSearch
    Inherits Telerik.WinControls.UI.RadForm

    Public Sub New(Sys As SystemUtilities2.sysDefinition, ADB As MetaDataUtilities2.DB, PageId As Guid)
        Try

            ' This call is required by the designer.
            InitializeComponent()

            ' Add any initialization after the InitializeComponent() call.
            Loading = True

            Me.Sys = Sys
            Language()

            DB = ADB
            Me.PageId = PageId

            ' Sorted by DBShort, which is both value and display member, so SelectedValue matches
            ' the current database by short name.
            DBList.DataSource = From DB As DB In Me.DB.DBFormat.DBList
                                Order By DB.DBShort
            DBList.ValueMember = "DBShort"
            DBList.DisplayMember = "DBShort"
            DBList.SelectedValue = Me.DB.DBShort

            Loading = False
            ' Called directly after Loading clears, with Nothing for sender and arguments.
            DBList_SelectedValueChanged(Nothing, Nothing)
            ExportList_SelectedIndexChanged(Nothing, Nothing)

        Catch ex As Exception
            ' Any construction error is shown with its full text instead of being thrown.
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Replaced by the constructor's PageId argument.
    ''' </summary>
    Dim PageId As Guid = Guid.Parse("C156C92A-8DAC-4DF6-A903-C58DE48DCDC3")

    Public SQL As String = ""

End Class
