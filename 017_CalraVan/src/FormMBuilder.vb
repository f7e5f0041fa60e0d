' Declares the fields that every part of the partial FormMBuilder class can share: system,
' database and metadata handles, the current mBuilder, project and section identifiers with their
' point data, and working state such as a point list, the current section and surface, the mouse
' location, a start point and snap points.
Imports System.Data.SqlClient
Imports PointUtilities.clsSegment
Imports PointUtilities.PointDataSet
Imports devDept.Eyeshot.Entities
Imports devDept.Graphics
Imports System.Windows.Forms
Imports Telerik.WinControls.UI
Imports MetaDataUtilities2
Imports DBUtilities
Imports MapUtilities2
Imports ImportUtilities2
Imports SystemUtilities2
Imports PointUtilities
Imports ReportUtilities2
Imports ChartUtilities2
Imports QuickImportUtilities
Imports TelerikExport
Imports GISUtilities2
Imports Telerik.WinControls
Imports JupiterUtilities3
Imports Telerik.WinControls.Export
Imports Telerik.WinControls.Data
Imports Telerik.WinControls.UI.Docking
Imports Newtonsoft.Json
Imports Telerik.Windows.Documents.Flow.FormatProviders.Pdf.Serialization
Imports Telerik.WinControls.Themes
Imports Telerik.WinControls.UI.Menu
Imports devDept.Eyeshot
Imports MBuilderUtilities
Imports devDept.Eyeshot.Environment
Imports Font = System.Drawing.Font
Imports PdfExportFormat = Telerik.WinControls.Export.PdfExportFormat
Imports devDept.Geometry


Partial Public Class FormMBuilder

#Region "Globals"

    Public Sys As sysDefinition

    Public Filename As String
    Public ConnectData As String
    Public DB As DB
    Public MetaDB As metaDB

    Public TNode As RadTreeNode

    ' MBuilder

    Public MBuilderId As Guid
    Public MBuilder As mBuilder

    Public ProjectId As Guid
    Public SectionId As Guid
    Public PointDataSet As PointDataSet
    Public Project As Project
    Public Setup As String

#End Region

#Region "Paramters"

    ''' <summary>
    ''' The list is not created here, so it stays Nothing until assigned, and code must create it
    ''' before adding points.
    ''' </summary>
    Public PointList As List(Of Point3D)
    Public cMSection As mSection
    Public cSurface As Surface
    ''' <summary>
    ''' Drawing.Point is a structure, so this field starts at (0, 0) rather than Nothing until code
    ''' sets it.
    ''' </summary>
    Private MouseLocation As Drawing.Point
    Private PointFrom As Point3D
    ''' <summary>
    ''' Like PointList, this list is declared without being created and is Nothing until assigned.
    ''' </summary>
    Private SnapPoints As List(Of Point3D)


    Public FormParameters As FormParameters
    Public DRow As DataRow

    ''' <summary>
    ''' As an Integer field, this starts at zero until code assigns a count.
    ''' </summary>
    Private GridGroupsExpandedCount As Integer

#End Region

End Class
