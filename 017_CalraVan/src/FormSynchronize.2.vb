Imports System.Data.SqlClient
Imports System.Runtime.InteropServices
Imports Telerik.WinControls
Imports Telerik.WinControls.UI
Imports CalraVan.DBUtils
Imports CalraVan.GeneralUtilities
Imports JupiterUtilities2
Imports JupiterUtilities2.JBorehole
Imports System.ComponentModel

Partial Public Class FormSynchronize
    Inherits Telerik.WinControls.UI.RadForm

    Private WithEvents DBTree1 As Telerik.WinControls.UI.RadTreeView
    Private WithEvents DBTree2 As Telerik.WinControls.UI.RadTreeView

    ''' <summary>
    ''' FormSynchronize constructor.
    ''' </summary>
    Public Sub New(Optional ByVal RunMode As Integer = 2)

        ' This call is required by the designer.

        Try

            InitializeComponent()
            ' Must stay after InitializeComponent, because before that call every control field is
            ' still Nothing.
            Language()
            ' Inside this constructor the parameter RunMode hides the RunMode drop-down field, so
            ' this stores the Integer argument (default 2), not the control.
            InitialRunMode = RunMode

        Catch ex As Exception

            ' An exception here is only shown, not rethrown, so the form is still created. If
            ' InitializeComponent or Language fails, InitialRunMode is never assigned and keeps
            ' its default.
            MsgBox(ex.ToString())

        End Try

    End Sub

    ''' <summary>
    ''' Field initializers run before the constructor body, so these objects already exist when the
    ''' form is created.
    ''' </summary>
    Public JBorehole2 As New JupiterUtilities2.JBorehole                                    'JBorehole Object 2
    Public SampleSite2 As New JupiterUtilities2.SampleSite
    Public sValidPlantPointTypes As String = ""                                           'A string containing valid plant point types
    Public sValidBoreholePointTypes As String = ""                                           'A string containing valid borehole point types
    Public sValidSampleSitePointTypes As String = ""                                           'A string containing valid samplesite point types
    Public Testing As Boolean = False
    ''' <summary>
    ''' Every option flag starts False, so inserts, updates and the optional data sets stay off
    ''' until they are set explicitly.
    ''' </summary>
    Public OverwriteIfNull As Boolean = False
    Public AllowUpdates As Boolean = False                                                  'A boolean indicating if updates are allowed
    Public AllowInserts As Boolean = False                                                  'A boolean indicating if inserts are allowed
    Public PointsOnly As Boolean = False
    Public UpdateCoordinatesOnly As Boolean = False
    Public ActivePointsOnly As Boolean = False
    Public IncludeAnalysisSamples As Boolean = False                                               'Include analysis samples?
    Public ActiveSamplesOnly As Boolean = False
    Public IncludeWaterLevels As Boolean = False                                               'Include water levels?
    Public IncludeDocuments As Boolean = False                                               'Include documents?
    Public NewKeyValues As Boolean = False                                               'Should new key values be used?
    Public DataOwner As String = ""
End Class
