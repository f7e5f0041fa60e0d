' Declares the designer half of a Telerik RadForm holding two drop-down lists, each with a label.
' Its fields keep references to the main, data and map forms, a metadata database and table, a
' data table, GIS objects and a map.
Imports Telerik.WinControls
Imports Telerik.WinControls.UI
Imports Telerik.WinControls.Data
Imports Telerik.WinControls.Themes
Imports Telerik.WinControls.Layouts
Imports System
Imports System.Web
Imports System.Data
Imports Microsoft.Win32
Imports Microsoft.VisualBasic
Imports Microsoft.VisualBasic.FileIO
Imports SystemUtilities2
Imports MetaDataUtilities2
Imports GISUtilities2
Imports MapUtilities2

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class FormGISExporter
    Inherits Telerik.WinControls.UI.RadForm

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets methods of this class handle this list's events through Handles clauses.
    ''' </summary>
    Friend WithEvents MapList As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents lMap As System.Windows.Forms.Label
    ''' <summary>
    ''' Pairs with the label declared after it, as the map list does above.
    ''' </summary>
    Friend WithEvents GISApplication As Telerik.WinControls.UI.RadDropDownList
    Friend WithEvents lGISApplication As System.Windows.Forms.Label

    Dim Sys As SystemUtilities2.sysDefinition
    ''' <summary>
    ''' Public fields can be set by any code holding the form instance.
    ''' </summary>
    Public ConnectGIS As String
    Public MapPath As String
    Public TableName As String
    Dim GISExt As String
    Dim FileName As String
    Dim TRow As DataRow
    Public FormMain As FormMain
    Public FormData As FormData
    Public FormMap As FormMap
    Public DB As MetaDataUtilities2.DB
    Public MetaDBTable As MetaDataUtilities2.metaDBTable
    Public DTab As DataTable
    Public GISList As GISUtilities2.GISList
    Public GIS As GISUtilities2.GIS
    Public GISDefinition As GISUtilities2.GISDefinition
    Public Map As MapUtilities2.Map
    Dim bLoading As Boolean

End Class
