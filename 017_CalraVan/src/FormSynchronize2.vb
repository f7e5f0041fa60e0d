' Declares the controls of a Telerik RadForm, the private state the form keeps behind them, and
' how the form's component container is disposed. Every control is declared Friend WithEvents, so
' other code in the assembly can reach it and methods can attach to its events with Handles
' clauses. The private fields come in matched pairs suffixed 1 and 2, beside a log file, a target
' point id, an initial run mode and a current point object.
Imports Telerik.WinControls.UI
Imports JupiterUtilities3
Imports LogUtilities
Imports MetaDataUtilities2
Imports PointUtilities

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class FormSynchronize2
    Inherits Telerik.WinControls.UI.RadForm

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents rewires event handlers whenever one of these fields is reassigned, so a new
    ''' control object picks up every Handles-bound method automatically.
    ''' </summary>
    Friend WithEvents lblDB1 As System.Windows.Forms.Label
    Friend WithEvents lblDB2 As System.Windows.Forms.Label
    Friend WithEvents lblImportDef As System.Windows.Forms.Label
    Friend WithEvents lblSearch As System.Windows.Forms.Label
    Friend WithEvents RadSplitContainer As Telerik.WinControls.UI.RadSplitContainer
    Friend WithEvents SplitPanel1 As Telerik.WinControls.UI.SplitPanel
    Friend WithEvents SplitPanel2 As Telerik.WinControls.UI.SplitPanel
    Friend WithEvents SplitPanel3 As Telerik.WinControls.UI.SplitPanel
    Friend WithEvents SplitPanel4 As Telerik.WinControls.UI.SplitPanel
    Friend WithEvents ActiveFilter As System.Windows.Forms.CheckBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents lblNewData As System.Windows.Forms.Label
    Friend WithEvents lblModifiedData As System.Windows.Forms.Label
    Friend WithEvents lblDeletedData As System.Windows.Forms.Label
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents PropertyGrid1 As Telerik.WinControls.UI.RadPropertyGrid
    Friend WithEvents PropertyGrid2 As Telerik.WinControls.UI.RadPropertyGrid
    Friend WithEvents bSynchronize As Telerik.WinControls.UI.RadButton
    Friend WithEvents bExit As Telerik.WinControls.UI.RadButton
    Friend WithEvents bSearch As Telerik.WinControls.UI.RadButton
    Friend WithEvents lblDB2A As System.Windows.Forms.Label
    Friend WithEvents lblDB1A As System.Windows.Forms.Label
    Friend WithEvents CompareUsingProjectNo As System.Windows.Forms.CheckBox
    Friend WithEvents CheckOverwriteIfNull As System.Windows.Forms.CheckBox
    Friend WithEvents CheckAllowInserts As System.Windows.Forms.CheckBox
    Friend WithEvents CheckAllowUpdates As System.Windows.Forms.CheckBox
    Friend WithEvents RadPageView As Telerik.WinControls.UI.RadPageView
    Friend WithEvents DataPage As Telerik.WinControls.UI.RadPageViewPage
    Friend WithEvents LogPage As Telerik.WinControls.UI.RadPageViewPage
    Friend WithEvents WebBrowser As System.Windows.Forms.WebBrowser
    Friend WithEvents DataOwnerList As System.Windows.Forms.ComboBox
    Friend WithEvents LblDataOwnerList As System.Windows.Forms.Label
    Friend WithEvents CheckActivePointsOnly As System.Windows.Forms.CheckBox
    Friend WithEvents CheckActiveSamplesOnly As System.Windows.Forms.CheckBox
    Friend WithEvents CheckIncludeDocuments As System.Windows.Forms.CheckBox
    Friend WithEvents CheckIncludeAnalysisSamples As System.Windows.Forms.CheckBox
    Friend WithEvents CheckIncludeWaterLevels As System.Windows.Forms.CheckBox
    Friend WithEvents CheckPointsOnly As System.Windows.Forms.CheckBox
    Friend WithEvents CheckUpdateCoordinatesOnly As System.Windows.Forms.CheckBox
    Friend WithEvents DBName2 As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents DBName1 As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents RunMode As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents SearchText As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents ProjectList As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents LblProject As System.Windows.Forms.Label
    Friend WithEvents SearchUsingCoordinates As System.Windows.Forms.CheckBox
    Friend WithEvents CheckSaveJupiterkeys As System.Windows.Forms.CheckBox

    ''' <summary>
    ''' Each 1-suffixed field has a 2-suffixed twin of the same type, giving two parallel sets of
    ''' database, connection text, project list, Jupiter list and metadata table state; a change to
    ''' one side usually needs the matching change to the other.
    ''' </summary>
    Private DB1 As MetaDataUtilities2.DB
    Private DB2 As MetaDataUtilities2.DB
    Private ConnectData1 As String
    Private ConnectData2 As String
    Private Projects1 As PointUtilities.ProjectList
    Private Projects2 As PointUtilities.ProjectList
    Private JupiterList1 As JupiterUtilities3.JupiterList
    Private JupiterList2 As JupiterUtilities3.JupiterList
    Private MetaDBTable1 As MetaDataUtilities2.metaDBTable
    Private MetaDBTable2 As MetaDataUtilities2.metaDBTable
    ''' <summary>
    ''' The log file object and its file name are held in separate fields, so they can go out of
    ''' step if only one of them is assigned.
    ''' </summary>
    Private LogFile As LogUtilities.LogFile
    Private LogFileName As String
    ''' <summary>
    ''' Guid is a value type, so until assigned this holds Guid.Empty rather than Nothing.
    ''' </summary>
    Private TargetPointId As Guid
    ''' <summary>
    ''' Integer fields start at 0, so a run mode of 0 cannot be told apart from one that was never
    ''' set.
    ''' </summary>
    Private InitialRunMode As Integer
    ''' <summary>
    ''' Reference fields start as Nothing, so code reading this must allow for no current point.
    ''' </summary>
    Private CurrentPointObject As PointUtilities.PointObject

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Try/Finally makes sure the base class still disposes even if disposing the
        ' components throws.
        Try
            ' components stays Nothing when the form holds no designer components, and disposing
            ' is False on the finalizer path, where other managed objects must not be touched.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' This lets RadForm release its own window handle and child controls after the
            ' components are gone.
            MyBase.Dispose(disposing)
        End Try
    End Sub
End Class
