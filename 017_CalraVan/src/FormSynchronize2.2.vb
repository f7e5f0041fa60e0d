' Declares part of a Telerik form class: two tree-view controls whose events can be handled, a
' constructor, and a set of option fields. The constructor prepares the form and records a run
' mode, and the other fields hold option state for the form's other members.
Imports Telerik.WinControls
Imports DBUtilities
Imports Utilities
Imports DrawingUtilities
Imports MarkerUtilities
Imports System.ComponentModel
Imports LogUtilities
Imports SystemUtilities
Imports PointUtilities
Imports System.Math
Imports Telerik.WindowsForms
Imports ProjectionUtilities
Imports SheetUtilities
Imports Telerik.WinControls.UI
Imports Telerik.WinControls.Data
Imports ReportUtilities
Imports Telerik.WinControls.Themes
Imports Newtonsoft.Json
Imports Newtonsoft.Json.Linq
Imports Telerik.Collections.Generic
Imports Telerik.WinControls.Primitives
Imports Telerik.WinControls.UI.Docking
Imports GISUtilities

Partial Public Class FormSynchronize2
    Inherits Telerik.WinControls.UI.RadForm

    Private WithEvents DBTree1 As Telerik.WinControls.UI.RadTreeView
    Private WithEvents DBTree2 As Telerik.WinControls.UI.RadTreeView

#Region "Attributes"

    ''' <summary>
    ''' RunMode is -1 when omitted. Designer setup runs first, then Language, then the mode is
    ''' stored. If any step throws, the error is shown in a message box and construction still
    ''' completes, so later steps, including storing the mode, are skipped.
    ''' </summary>
    Public Sub New(Optional ByVal RunMode As Integer = -1)

        ' This call is required by the designer.
        Try

            Me.InitializeComponent()
            Me.Language()

            InitialRunMode = RunMode

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' These three point-type strings start empty.
    ''' </summary>
    Private sValidPlantPointTypes As String = ""
    Private sValidBoreholePointTypes As String = ""
    Private sValidSampleSitePointTypes As String = ""
    Private Testing As Boolean = False

    ''' <summary>
    ''' Every flag here starts False except SaveJupiterKeys, which starts True.
    ''' </summary>
    Private Loading As Boolean = False
    Private OverwriteIfNull As Boolean = False
    Private AllowUpdates As Boolean = False
    Private AllowInserts As Boolean = False
    Private PointsOnly As Boolean = False
    Private UpdateCoordinatesOnly As Boolean = False
    Private SearchPointsUsingCoordinates As Boolean = False
    Private ActivePointsOnly As Boolean = False
    Private IncludeAnalysisSamples As Boolean = False
    Private ActiveSamplesOnly As Boolean = False
    Private IncludeWaterLevels As Boolean = False
    Private IncludeDocuments As Boolean = False
    Private SaveJupiterKeys As Boolean = True
    Private NewKeyValues As Boolean = False
    Private DataOwner As String = ""

    ''' <summary>
    ''' A fresh Guid is made for each form instance, so two instances never share this value.
    ''' </summary>
    Private DataSourceId As System.Guid = Guid.NewGuid()

#End Region

End Class
