' Holds the state of a map form built on a Telerik RadForm: connection strings, identifiers, the
' map and its markers, metadata databases, SharpMap feature tables and rows, and the current
' project selection. Only fields are declared, and most are public, so code outside the form can
' set or read them directly.
Imports MapUtilities2
Imports MarkerUtilities
Imports MetaDataUtilities2
Imports PointUtilities
Imports SystemUtilities2
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class FormMap
    Inherits Telerik.WinControls.UI.RadForm

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

#Region "Properties"

    Private Sys As SystemUtilities2.sysDefinition

    Public ConnectMap As String
    Public ConnectData As String
    Public ThemeId As Guid
    Public MapId As Guid
    Public Map As MapUtilities2.Map
    Public MarkerList As MarkerUtilities.MarkerList
    Public Filename As String

    Public DB As MetaDataUtilities2.DB
    Public MetaDB As MetaDataUtilities2.metaDB
    Public DisplayType As MapDisplayType
    Public FormParameters As FormParameters

    ''' <summary>
    ''' The expansion flags and their count are separate fields, so any code that resizes one must
    ''' keep the other in step.
    ''' </summary>
    Private GridGroupsExpanded() As Boolean
    Private GridGroupsExpandedCount As Integer

    ''' <summary>
    ''' DataTable and SelectedDataTable share one type, so both hold rows with the same feature
    ''' layout.
    ''' </summary>
    Public DataTable As SharpMap.Data.FeatureDataTable
    Public SelectedDataTable As SharpMap.Data.FeatureDataTable
    Public DataRow As SharpMap.Data.FeatureDataRow
    Public DataRows As List(Of SharpMap.Data.FeatureDataRow)

    Public Loading As Boolean

    Public FormData As FormData

    Public CurrentPosition As GeoAPI.Geometries.Coordinate
    Public ActiveMapTool As MapTool
    ''' <summary>
    ''' Project, phase, section, alignment, area and point are stored separately, and none is
    ''' derived from another here.
    ''' </summary>
    Public Project As PointUtilities.Project
    Public ProjectPhase As PointUtilities.ProjectPhase
    Public Section As PointUtilities.Section
    Public Alignment As PointUtilities.Alignment
    Public Area As PointUtilities.Area
    Public Point As PointUtilities.Point

    Public MapProject As MapUtilities2.MapProject

#End Region

End Class
