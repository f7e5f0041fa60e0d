' Partial declaration of a Telerik RadForm that pairs two sets of database settings (suffixes 1
' and 2) with a grid of check boxes, drop-down lists, property grids and a page view holding a
' data page and a log page. It declares the form's child controls and the private state that the
' form's event handlers share, and it overrides Dispose to release the designer's component
' container. None of the fields here is initialised, so the object-typed ones stay Nothing until
' other code assigns them.
Imports Telerik.WinControls.Data
Imports Telerik.WinControls.UI
Imports Telerik.WinControls
Imports Telerik.WinControls.Export
Imports Telerik.WinControls.RichTextEditor
Imports Telerik.WinControls.Enumerations
Imports System.Web
Imports SegYUtilities
Imports MarkerUtilities
Imports SharpMap.Layers
Imports SharpMap.Data
Imports SharpMap
Imports SharpMap.Data.Providers
Imports System.Collections.Generic
Imports DBUtilities
Imports ProjectionUtilities
Imports PointUtilities
Imports MapUtilities2
Imports MetaDataUtilities2
Imports JupiterUtilities2
Imports Utilities
Imports LogUtilities

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class FormSynchronize
    Inherits Telerik.WinControls.UI.RadForm

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Try/Finally makes MyBase.Dispose run even if disposing the component container throws,
        ' so the form's own resources are still released.
        Try
            ' Managed components are disposed only on the explicit Dispose path (disposing True),
            ' and components stays Nothing when the designer created no non-visual components,
            ' hence the null check.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets event handlers elsewhere in the partial class attach to these controls
    ''' through Handles clauses, and replacing a control rewires those handlers automatically.
    ''' </summary>
    Friend WithEvents lblDB1 As Label
    Friend WithEvents lblDB2 As Label
    Friend WithEvents lblImportDef As Label
    Friend WithEvents lblSearch As Label
    Friend WithEvents RadSplitContainer As Telerik.WinControls.UI.RadSplitContainer
    Friend WithEvents SplitPanel1 As Telerik.WinControls.UI.SplitPanel
    Friend WithEvents SplitPanel2 As Telerik.WinControls.UI.SplitPanel
    Friend WithEvents SplitPanel3 As Telerik.WinControls.UI.SplitPanel
    Friend WithEvents SplitPanel4 As Telerik.WinControls.UI.SplitPanel
    Friend WithEvents ActiveFilter As CheckBox
    Friend WithEvents Panel1 As Panel
    Friend WithEvents Panel2 As Panel
    Friend WithEvents lblNewData As Label
    Friend WithEvents lblModifiedData As Label
    Friend WithEvents lblDeletedData As Label
    Friend WithEvents Panel3 As Panel
    Friend WithEvents PropertyGrid1 As Telerik.WinControls.UI.RadPropertyGrid
    Friend WithEvents PropertyGrid2 As Telerik.WinControls.UI.RadPropertyGrid
    Friend WithEvents bSynchronize As Telerik.WinControls.UI.RadButton
    Friend WithEvents bExit As Telerik.WinControls.UI.RadButton
    Friend WithEvents bSearch As Telerik.WinControls.UI.RadButton
    Friend WithEvents lblDB2A As Label
    Friend WithEvents lblDB1A As Label
    Friend WithEvents CompareUsingProjectNo As CheckBox
    Friend WithEvents CheckOverwriteIfNull As CheckBox
    Friend WithEvents CheckAllowInserts As CheckBox
    Friend WithEvents CheckAllowUpdates As CheckBox
    Friend WithEvents RadPageView As Telerik.WinControls.UI.RadPageView
    Friend WithEvents DataPage As Telerik.WinControls.UI.RadPageViewPage
    Friend WithEvents LogPage As Telerik.WinControls.UI.RadPageViewPage
    Friend WithEvents WebBrowser As WebBrowser
    Friend WithEvents DataOwnerList As ComboBox
    Friend WithEvents LblDataOwnerList As Label
    Friend WithEvents CheckActivePointsOnly As CheckBox
    Friend WithEvents CheckActiveSamplesOnly As CheckBox
    Friend WithEvents CheckIncludeDocuments As CheckBox
    Friend WithEvents CheckIncludeAnalysisSamples As CheckBox
    Friend WithEvents CheckIncludeWaterLevels As CheckBox
    Friend WithEvents CheckPointsOnly As CheckBox
    Friend WithEvents CheckUpdateCoordinatesOnly As CheckBox
    Friend WithEvents DBName2 As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents DBName1 As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents RunMode As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents SearchText As Telerik.WinControls.UI.RadTextBox

    ''' <summary>
    ''' Fields ending in 1 and 2 form two parallel sets, one per database selection (DBName1 and
    ''' DBName2), and code touching one side should keep its counterpart consistent.
    ''' </summary>
    Private DB1 As MetaDataUtilities2.DB, DB2 As MetaDataUtilities2.DB
    Private ConnectData1 As String, ConnectData2 As String

    Private Projects1 As ProjectList, Projects2 As ProjectList

    Private MetaDBTable1 As metaDBTable, MetaDBTable2 As metaDBTable
    ''' <summary>
    ''' These lists have no initialiser and stay Nothing until assigned, so any reader must check
    ''' for Nothing first.
    ''' </summary>
    Private Localities As List(Of Locality)
    Private Boreholes As List(Of JBorehole)
    Private SampleSites As List(Of SampleSite)

    ''' <summary>
    ''' LogFile and LogFileName are separate fields, so code that changes the name must also handle
    ''' the already-open LogFile object itself.
    ''' </summary>
    Private LogFile As LogUtilities.LogFile
    Private LogFileName As String
    Private TargetPointId As Guid

    ''' <summary>
    ''' An Integer field defaults to 0 until a value is assigned to it.
    ''' </summary>
    Private InitialRunMode As Integer

    ''' <summary>
    ''' Holds Nothing until a point object is assigned, so handlers that use it must allow for that
    ''' case.
    ''' </summary>
    Private CurrentPointObject As PointUtilities.PointObject

End Class
