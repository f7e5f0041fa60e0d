' Holds the designer-side declarations of a Telerik RadForm used to set up a surface import: the
' disposal override, the controls and the fields that hold the form's working state. The controls
' cover file selection and file type; project, database, section, surface, data source, alignment,
' area, model and block lists; accuracy, cell width, search distance and search mode settings; and
' station and X/Y pairs. Controls are declared Friend WithEvents, so handlers can bind to them
' with Handles clauses. The fields after the controls keep the database handle, connection
' strings, a loading flag, the selected domain objects and their ids, a DataSet and a file name.
Imports Telerik.WinControls
Imports Telerik.WinControls.UI
Imports MetaDataUtilities2.DB
Imports PointUtilities
Imports System.ComponentModel
Imports System.Data.SqlClient
Imports System.Xml.Serialization
Imports DBUtilities
Imports MetaDataUtilities2
Imports MapUtilities2
Imports Utilities

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class FormMBuilderImportSurface
    Inherits Telerik.WinControls.UI.RadForm

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Try/Finally makes sure the base class still disposes even if releasing the component
        ' container throws.
        Try
            ' When disposing is False, only the base call runs. The container can also be Nothing
            ' if no tracked components were ever created, so it is checked before use.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Always runs last, so the form's own resources are released after its components.
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Labels and inputs are declared in pairs, with each Lbl control naming the input that follows
    ''' or precedes it.
    ''' </summary>
    Friend WithEvents LblSurface As Telerik.WinControls.UI.RadLabel
    Friend WithEvents SurfaceList As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents DBList As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents LblDB As Telerik.WinControls.UI.RadLabel
    Friend WithEvents LblProject As Telerik.WinControls.UI.RadLabel
    Friend WithEvents ProjectList As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents bImport As Telerik.WinControls.UI.RadButton
    Friend WithEvents bExit As Telerik.WinControls.UI.RadButton
    Friend WithEvents bGetFile As Telerik.WinControls.UI.RadButton
    Friend WithEvents ImportFile As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents LblImportFile As Telerik.WinControls.UI.RadLabel
    ''' <summary>
    ''' This is the only input declared from System.Windows.Forms rather than from the Telerik UI
    ''' set.
    ''' </summary>
    Friend WithEvents OpenFileDialog As System.Windows.Forms.OpenFileDialog
    Friend WithEvents LblAccuracy As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Accuracy As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents LblCellWidthMax As Telerik.WinControls.UI.RadLabel
    Friend WithEvents CellWidthMax As Telerik.WinControls.UI.RadDropDownList
    ''' <summary>
    ''' The station and coordinate inputs are plain text boxes, so their numeric values have to be
    ''' parsed from text before use.
    ''' </summary>
    Friend WithEvents Station2 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents Station1 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents Y2 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents X2 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents Y1 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents X1 As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents LblAlignment As Telerik.WinControls.UI.RadLabel
    Friend WithEvents AlignmentList As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents LblSearchDistance As Telerik.WinControls.UI.RadLabel
    Friend WithEvents DistanceList As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents LblSurfacePointSearchMethod As Telerik.WinControls.UI.RadLabel
    Friend WithEvents SearchModeList As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents LblArea As Telerik.WinControls.UI.RadLabel
    Friend WithEvents AreaList As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents LblModel As Telerik.WinControls.UI.RadLabel
    Friend WithEvents ModelList As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents bRefresh As Telerik.WinControls.UI.RadButton
    Friend WithEvents bCopyFromArea As Telerik.WinControls.UI.RadButton
    Friend WithEvents bCopyFromModel As Telerik.WinControls.UI.RadButton
    Friend WithEvents BlockList As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents LblBlock As Telerik.WinControls.UI.RadLabel
    Friend WithEvents bCopyFromBlock As Telerik.WinControls.UI.RadButton
    Friend WithEvents LblCellWidthMin As Telerik.WinControls.UI.RadLabel
    Friend WithEvents CellWidthMin As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents LblDataSource As Telerik.WinControls.UI.RadLabel
    Friend WithEvents DataSourceList As Telerik.WinControls.UI.RadDropDownList
    ''' <summary>
    ''' Filter and Overwrite are check boxes, so each of them carries a single on/off choice.
    ''' </summary>
    Friend WithEvents Filter As Telerik.WinControls.UI.RadCheckBox
    Friend WithEvents LblFilter As Telerik.WinControls.UI.RadLabel
    Friend WithEvents bDelete As Telerik.WinControls.UI.RadButton
    Friend WithEvents bNew As Telerik.WinControls.UI.RadButton
    Friend WithEvents LblOverwrite As Telerik.WinControls.UI.RadLabel
    Friend WithEvents Overwrite As Telerik.WinControls.UI.RadCheckBox
    Friend WithEvents Values As Telerik.WinControls.UI.RadTextBox
    Friend WithEvents LblValues As Telerik.WinControls.UI.RadLabel
    Friend WithEvents LblStation1 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents LblStation2 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents LblX1 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents LblY1 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents LblY2 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents LblX2 As Telerik.WinControls.UI.RadLabel
    Friend WithEvents bUpdate As Telerik.WinControls.UI.RadButton
    Friend WithEvents LblSection As Telerik.WinControls.UI.RadLabel
    Friend WithEvents SectionList As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents LblFileType As Telerik.WinControls.UI.RadLabel
    Friend WithEvents FileTypeList As Telerik.WinControls.UI.RadDropDownList

    ''' <summary>
    ''' This field is Public, so it can be assigned from outside the form before the form relies on
    ''' it.
    ''' </summary>
    Public DB As MetaDataUtilities2.DB

    ''' <summary>
    ''' The two connection strings are kept apart, one for data and one for drawing, and both are
    ''' Public.
    ''' </summary>
    Public ConnectData As String
    Public ConnectDraw As String

    ''' <summary>
    ''' As a Boolean field, this flag starts as False until it is set.
    ''' </summary>
    Public Loading As Boolean

    ''' <summary>
    ''' These PointUtilities objects start as Nothing, and each one stays that way until code
    ''' assigns it.
    ''' </summary>
    Private Project As PointUtilities.Project
    Private Section As PointUtilities.Section
    Private Surface As PointUtilities.Surface
    Private SurfaceDataSource As PointUtilities.SurfaceDataSource
    Private Alignment As PointUtilities.Alignment
    Private Area As PointUtilities.Area
    Private Model As PointUtilities.Model
    Private Block As PointUtilities.ModelBlock
    Private PointDataSet As PointUtilities.PointDataSet

    ''' <summary>
    ''' Guid is a value type, so these ids are never Nothing and need no null check before they are
    ''' compared or passed on.
    ''' </summary>
    Private ProjectId As System.Guid
    Private SurfaceId As System.Guid

    ''' <summary>
    ''' The DataSet is Public and starts as Nothing until one is assigned.
    ''' </summary>
    Public DSet As DataSet
    ''' <summary>
    ''' This string is kept apart from the ImportFile text box, so the two can differ until one is
    ''' copied to the other.
    ''' </summary>
    Private Filename As String

End Class
